/*
 * A field of a SmartExport schema together with the static catalogue that defines every field
 * kind. Each catalogue entry pairs a stable id and the kind of data it reads with a getter that
 * draws its value from an SE_Context, or from the object itself for fixed text. An object stores
 * only its DelegateId, so GetValue looks the entry up on each call and gets null when the context
 * lacks the data that entry needs. Write then turns the value into text through the object's valid
 * rules: first how a time, date or number is rendered, then the empty, upper-case, before/after
 * and fixed-length rules.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using Newtonsoft.Json;

namespace tscore
{
    /// <summary>
    /// A field of a SmartExport schema: fixed text, a date of the export, a field of the user, of
    /// the user's calculated period, of a day or of a presence. DelegateId says which (the catalogue
    /// below, the same in every template); LoopType is the kind of data it reads. Its Rules say how
    /// the value is written, its ValueList holds its own settings (the text of a fixed text).
    /// Times and durations are TimeSpan, dates DateTime.
    /// </summary>
    public class SE_Object : ISERepeatable
    {
        /// <summary>
        /// Key into Catalogue; an id missing from it makes GetValue return null, which Write
        /// renders as an empty string unless a WhenEmpty rule is valid.
        /// </summary>
        public int DelegateId;
        public LoopType LoopType;
        public string Name { get; set; }
        public List<SE_Rule> Rules = new List<SE_Rule>();
        /// <summary>
        /// One binding per setting name of the catalogue entry, in the same order; fixed text reads
        /// the Value of the first one.
        /// </summary>
        public List<mdlComune.TS_ControlBinding> ValueList = new List<mdlComune.TS_ControlBinding>();
        public SE_Arithmatic_Attach AttachSums { get; set; }
        public SE_Conditional_Attach AttachConditonal { get; set; }
        [JsonIgnore]
        public ISERepeatable Parent { get; set; }

        /// <summary>
        /// A catalogue entry: Settings holds the names that the id constructor turns into ValueList
        /// bindings with empty values.
        /// </summary>
        private class Field
        {
            public int Id;
            public LoopType Type;
            public string Name;
            public Func<SE_Context, SE_Object, object> Get;
            public string[] Settings = new string[0];
        }

        /// <summary>
        /// The period, day and presence counters hold minutes; as a TimeSpan they are written as
        /// times by Write, e.g. 510 becomes 8:30.
        /// </summary>
        private static TimeSpan Min(int minutes)
        {
            return TimeSpan.FromMinutes(minutes);
        }

        private static Field F(int id, LoopType type, string name, Func<SE_Context, SE_Object, object> get, params string[] settings)
        {
            return new Field { Id = id, Type = type, Name = name, Get = get, Settings = settings };
        }

        /// <summary>
        /// U, P, D and R wrap a getter on one part of the context so the entry yields null when
        /// that part is absent (a user field with no current user), instead of calling the getter
        /// on null.
        /// </summary>
        private static Field U(int id, string name, Func<TS_User, object> get)
        {
            return F(id, LoopType.Users, name, (c, o) => c.User == null ? null : get(c.User));
        }

        private static Field P(int id, string name, Func<TS_CalcPeriod, object> get)
        {
            return F(id, LoopType.Period, name, (c, o) => c.Period == null ? null : get(c.Period));
        }

        private static Field D(int id, string name, Func<TS_CalcPeriodDay, object> get)
        {
            return F(id, LoopType.Days, name, (c, o) => c.Day == null ? null : get(c.Day));
        }

        private static Field R(int id, string name, Func<TS_Presence, object> get)
        {
            return F(id, LoopType.Records, name, (c, o) => c.Presence == null ? null : get(c.Presence));
        }

        /// <summary>The catalogue of the fields by DelegateId (ids are stored in templates: never renumber).</summary>
        private static readonly List<Field> Catalogue = new List<Field>
        {
            F(1, LoopType.Generic, "Testo fisso", (c, o) => o.ValueList.Count > 0 ? Convert.ToString(o.ValueList[0].Value, CultureInfo.InvariantCulture) : "", "Testo"),
            F(2, LoopType.Generic, "Nuova riga", (c, o) => SmartExport_Process.NewLine),
            F(3, LoopType.Generic, "Tabulazione", (c, o) => "\t"),
            F(4, LoopType.Generic, "Data esportazione", (c, o) => c.ExportTime),
            F(5, LoopType.Generic, "Inizio periodo", (c, o) => c.DateStart.Date),
            F(6, LoopType.Generic, "Fine periodo", (c, o) => c.DateEnd.Date),
            F(7, LoopType.Generic, "Progressivo ciclo", (c, o) => c.InnermostCounter),

            U(100, "Numero utente", u => u.idUser),
            U(101, "Cognome", u => u.Cognome ?? ""),
            U(102, "Nome", u => u.Nome ?? ""),
            U(103, "Cognome e nome", u => ((u.Cognome ?? "") + " " + (u.Nome ?? "")).Trim()),
            U(104, "Matricola", u => u.code ?? ""),
            U(105, "Codice azienda", u => u.company_code ?? ""),
            U(106, "Codice fiscale", u => u.CF ?? ""),
            U(107, "Badge", u => u.Card ?? ""),
            U(108, "Codice reparto", u => u.idDept),
            F(109, LoopType.Users, "Reparto", (c, o) => c.User == null ? null : c.DeptName(c.User.idDept)),
            U(110, "Data assunzione", u => u.dAssunzione.Date),

            P(200, "Ore presenza periodo", p => Min(p.ServiceTotal)),
            P(201, "Ore pianificate periodo", p => Min(p.CalandarTime)),
            P(202, "Ordinarie periodo", p => Min(p.Ordinary_Day + p.Ordinary_Night)),
            P(203, "Ordinarie diurne periodo", p => Min(p.Ordinary_Day)),
            P(204, "Ordinarie notturne periodo", p => Min(p.Ordinary_Night)),
            P(205, "Straordinario periodo", p => Min(p.OverTime_Day + p.Overtime_Night)),
            P(206, "Straordinario diurno periodo", p => Min(p.OverTime_Day)),
            P(207, "Straordinario notturno periodo", p => Min(p.Overtime_Night)),
            P(208, "Pausa periodo", p => Min(p.Pause)),
            P(209, "Assenza giustificata periodo", p => Min(p.AbsenceG)),
            P(210, "Assenza ingiustificata periodo", p => Min(p.AbsenceNG)),
            P(211, "Straordinario scartato periodo", p => Min(p.DiscardedOverTime)),
            P(212, "Giorni lavorati", p => p.Days.Values.Count(d => d.ServiceTotal > 0)),

            D(300, "Data", d => d.Day.Date),
            D(301, "Giorno della settimana", d => CultureInfo.GetCultureInfo("it-IT").DateTimeFormat.GetDayName(d.Day.DayOfWeek)),
            D(302, "Ore presenza", d => Min(d.ServiceTotal)),
            D(303, "Ore pianificate", d => Min(d.CalandarTime)),
            D(304, "Ordinarie", d => Min(d.Ordinary)),
            D(305, "Ordinarie diurne", d => Min(d.Ordinary_Day)),
            D(306, "Ordinarie notturne", d => Min(d.Ordinary_Night)),
            D(307, "Straordinario", d => Min(d.OverTime)),
            D(308, "Straordinario diurno", d => Min(d.OverTime_Day)),
            D(309, "Straordinario notturno", d => Min(d.Overtime_Night)),
            D(310, "Pausa", d => Min(d.Pause)),
            D(311, "Assenza giustificata", d => Min(d.AbsenceG)),
            D(312, "Assenza ingiustificata", d => Min(d.AbsenceNG)),
            D(313, "Prima entrata", d => d.Presenses.Count == 0 ? (object)null : d.Presenses.Min(p => p.Entrance).TimeOfDay),
            D(314, "Ultima uscita", d => d.Presenses.Count == 0 ? (object)null : d.Presenses.Max(p => p.Exit).TimeOfDay),
            D(315, "Codice assenza", d => d.Absences.Count == 0 ? "" : d.Absences[0].exCode ?? ""),
            D(316, "Causale assenza", d => d.Absences.Count == 0 ? "" : d.Absences[0].exWhy ?? ""),
            D(317, "Orario", d => d.TimeTable == null ? "" : d.TimeTable.Name ?? ""),

            R(400, "Entrata", p => p.Entrance.TimeOfDay),
            R(401, "Uscita", p => p.Exit.TimeOfDay),
            R(402, "Durata", p => Min(p.Minutes)),
            R(403, "Data entrata", p => p.Entrance.Date),
            R(404, "Dispositivo entrata", p => p.EntranceRecord == null ? 0 : p.EntranceRecord.deviceNum),
            R(405, "Dispositivo uscita", p => p.ExitRecord == null ? 0 : p.ExitRecord.deviceNum),
        };

        public SE_Object()
        {
        }

        /// <summary>A new field of the catalogue with its rules (none valid) and settings.</summary>
        public SE_Object(int DelegateId)
        {
            // First throws InvalidOperationException for an id not in the catalogue, whereas
            // GetValue returns null for one.
            Field f = Catalogue.First(x => x.Id == DelegateId);
            this.DelegateId = DelegateId;
            LoopType = f.Type;
            Name = f.Name;
            // Fixed text (id 1) gets one binding named "Testo"; the other entries list no
            // settings.
            foreach (string s in f.Settings)
                ValueList.Add(new mdlComune.TS_ControlBinding(s, ""));
            // All seven value rules start not valid; Write finds each one by kind and only when
            // valid, so their position in Rules does not matter to it.
            foreach (SE_Rule.RuleKind k in new[] { SE_Rule.RuleKind.Format, SE_Rule.RuleKind.DecimalHours, SE_Rule.RuleKind.Minutes, SE_Rule.RuleKind.WhenEmpty,
                                                    SE_Rule.RuleKind.UpperCase, SE_Rule.RuleKind.PrefixSuffix, SE_Rule.RuleKind.FixedLength })
                Rules.Add(new SE_Rule(k) { Parent = this });
        }

        /// <summary>One new object of each field of the catalogue (what the editor offers).</summary>
        public static List<SE_Object> GetCatalogue()
        {
            // A new object per entry, so changes to what the editor offers never reach the static
            // catalogue.
            return Catalogue.Select(f => new SE_Object(f.Id)).ToList();
        }

        /// <summary>A copy to put in a schema: settings and rules copied, no arithmetic, condition or parent.</summary>
        public SE_Object Clone()
        {
            var o = new SE_Object { DelegateId = DelegateId, LoopType = LoopType, Name = Name };
            foreach (var v in ValueList)
                o.ValueList.Add(new mdlComune.TS_ControlBinding(v.Text, v.Value));
            foreach (var r in Rules)
            {
                // Valid is kept and Parent points at the copy, so the rules of the copy belong to
                // it and not to the source.
                var c = new SE_Rule { Kind = r.Kind, Name = r.Name, Valid = r.Valid, Parent = o };
                foreach (var v in r.ValueList)
                    c.ValueList.Add(new mdlComune.TS_ControlBinding(v.Text, v.Value));
                o.Rules.Add(c);
            }
            return o;
        }

        /// <summary>The field's value where the export stands (null when the data is not at hand, e.g. a day field outside the days).</summary>
        public object GetValue(SE_Context Context)
        {
            // Looked up on every call; an unknown id gives null rather than an exception.
            Field f = Catalogue.FirstOrDefault(x => x.Id == DelegateId);
            return f == null ? null : f.Get(Context, this);
        }

        /// <summary>
        /// The value as written: as a time "h:mm" (hours past 24 kept), decimal hours or minutes,
        /// a date dd/MM/yyyy, a number or text, with the Format, when-empty, upper-case,
        /// before/after and fixed-length rules applied in this order.
        /// </summary>
        public string Write(object Value)
        {
            SE_Rule r;
            string s;
            // For times the first valid rule among DecimalHours, Minutes and Format decides the
            // rendering, in that order of precedence; with none of them the default h:mm is used.
            if (Value is TimeSpan)
            {
                var t = (TimeSpan)Value;
                if ((r = SE_Rule.Find(Rules, SE_Rule.RuleKind.DecimalHours)) != null)
                {
                    // The number of decimals is clamped to 0..6 and the invariant point is
                    // replaced by the separator: 8:30 with 2 and "," gives 8.50 then 8,50, with
                    // separator "" gives 850; with 0 decimals 8:30 rounds away from zero to 9.
                    int dec = Math.Max(0, Math.Min(6, r.Number(0)));
                    s = Math.Round((decimal)t.TotalHours, dec, MidpointRounding.AwayFromZero).ToString("F" + dec, CultureInfo.InvariantCulture).Replace(".", r.Text(1));
                }
                else if (SE_Rule.Find(Rules, SE_Rule.RuleKind.Minutes) != null)
                    s = ((long)Math.Round(t.TotalMinutes)).ToString(CultureInfo.InvariantCulture);
                else if ((r = SE_Rule.Find(Rules, SE_Rule.RuleKind.Format)) != null && r.Text(0).Length > 0)
                    s = t.ToString(r.Text(0), CultureInfo.InvariantCulture);
                else
                {
                    // Rounded on the absolute value so the sign is written once, and hours are not
                    // wrapped at 24: 1500 minutes gives 25:00, minus 90 minutes gives -1:30.
                    long m = (long)Math.Round(Math.Abs(t.TotalMinutes));
                    s = (t < TimeSpan.Zero ? "-" : "") + (m / 60).ToString(CultureInfo.InvariantCulture) + ":" + (m % 60).ToString("00", CultureInfo.InvariantCulture);
                }
            }
            else
            {
                r = SE_Rule.Find(Rules, SE_Rule.RuleKind.Format);
                // Empty when the object has no valid Format rule, which selects the defaults
                // below.
                string fmt = r == null ? "" : r.Text(0);
                if (Value is DateTime)
                    s = ((DateTime)Value).ToString(fmt.Length > 0 ? fmt : "dd/MM/yyyy", CultureInfo.InvariantCulture);
                else if (Value is IFormattable && fmt.Length > 0)
                    s = ((IFormattable)Value).ToString(fmt, CultureInfo.InvariantCulture);
                else
                    s = Convert.ToString(Value, CultureInfo.InvariantCulture) ?? "";
            }

            if ((r = SE_Rule.Find(Rules, SE_Rule.RuleKind.WhenEmpty)) != null)
            {
                decimal n;
                // Empty means null, an empty rendered text, or a non-string value that
                // Operation.TryNumber reads as zero; strings are excluded so a text of "0" is
                // kept.
                if (Value == null || s.Length == 0 || (!(Value is string) && Operation.TryNumber(Value, out n) && n == 0))
                    s = r.Text(0);
            }
            if (SE_Rule.Find(Rules, SE_Rule.RuleKind.UpperCase) != null)
                s = s.ToUpper(CultureInfo.CurrentCulture);
            if ((r = SE_Rule.Find(Rules, SE_Rule.RuleKind.PrefixSuffix)) != null)
                s = r.Text(0) + s + r.Text(1);
            if ((r = SE_Rule.Find(Rules, SE_Rule.RuleKind.FixedLength)) != null)
            {
                // A negative length becomes 0 and gives an empty text; the fill is the first
                // character of setting 1, or a space when it is empty.
                int len = Math.Max(0, r.Number(0));
                string fill = r.Text(1);
                char c = fill.Length > 0 ? fill[0] : ' ';
                // With right alignment (setting 2) a long text keeps its last characters and a
                // short one is padded on the left: "42" at length 5 with fill "0" gives 00042, and
                // "ABCDEFG" at length 3 gives EFG, or ABC when left aligned.
                if (s.Length > len)
                    s = r.Flag(2) ? s.Substring(s.Length - len) : s.Substring(0, len);
                else
                    s = r.Flag(2) ? s.PadLeft(len, c) : s.PadRight(len, c);
            }
            return s;
        }
    }
}
