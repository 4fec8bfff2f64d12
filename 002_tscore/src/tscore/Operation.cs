using System;
using System.Globalization;
using Newtonsoft.Json;

namespace tscore
{
    /// <summary>
    /// A step of the arithmetic or of the condition of a SmartExport item. Obj_Original is the left
    /// operand (the item itself, a field object, or a loop whose counter is taken), Obj2_Original
    /// the right one (a field object, a loop or fixed text), Obj3_Original the fixed text of the
    /// third operand of Mod. The ItemIDs tell the editors what they hold (the DelegateId of a field
    /// object, -1 fixed text, -2 the item itself, -3 a loop). NextOperation joins the step to the
    /// following one ("&amp;" and, "|" or in a condition; the step's own symbol in arithmetic).
    /// Values are compared and summed as times when either side is a time (text "h:mm", a number
    /// counts as minutes), as dates when either is a date, as numbers when both are numbers, else
    /// as text.
    /// </summary>
    public abstract class Operation
    {
        [JsonIgnore]
        public object Obj_Original;
        public int Obj1_ItemID = -2;
        [JsonIgnore]
        public object Obj2_Original;
        public int Obj2_ItemID = -1;
        [JsonIgnore]
        public object Obj3_Original;
        public int Obj3_ItemID = -1;
        /// <summary>How many operands the step takes (3 for Mod).</summary>
        [JsonIgnore]
        public int OperatorCount = 2;
        [JsonIgnore]
        public string OperationName;
        public string NextOperation = "";

        /// <summary>An operand as a template stores it: fixed text, a field object (DelegateId), a loop (its kind) or the item itself.</summary>
        public class Operand
        {
            public string Text;
            public int? DelegateId;
            public LoopType? Loop;
            public bool Self;
        }

        /// <summary>The operands read from a template, linked again by SmartExportManager.</summary>
        [JsonIgnore]
        internal Operand[] Stored = new Operand[3];

        [JsonProperty("Obj1")]
        private Operand Obj1_Stored
        {
            get { return ToOperand(Obj_Original, Obj1_ItemID == -2); }
            set { Stored[0] = value; }
        }

        [JsonProperty("Obj2")]
        private Operand Obj2_Stored
        {
            get { return ToOperand(Obj2_Original, false); }
            set { Stored[1] = value; }
        }

        [JsonProperty("Obj3")]
        private Operand Obj3_Stored
        {
            get { return ToOperand(Obj3_Original, false); }
            set { Stored[2] = value; }
        }

        private static Operand ToOperand(object o, bool self)
        {
            if (o == null)
                return null;
            if (o is SE_Object)
                return new Operand { DelegateId = ((SE_Object)o).DelegateId };
            if (o is SE_Loop && !self)
                return new Operand { Loop = ((SE_Loop)o).DataType };
            if (o is ISERepeatable)
                return new Operand { Self = true };
            return new Operand { Text = Convert.ToString(o, CultureInfo.InvariantCulture) };
        }

        /// <summary>The step as the condition list shows it, e.g. "[Ordinarie] Maggiore di [8:00]".</summary>
        [JsonIgnore]
        public string Name
        {
            get
            {
                string s = string.Format("[{0}] {1} [{2}]", Describe(Obj_Original), OperationName, Describe(Obj2_Original));
                if (OperatorCount == 3)
                    s += string.Format(" = [{0}]", Describe(Obj3_Original));
                return s;
            }
        }

        private static string Describe(object o)
        {
            if (o == null)
                return "?";
            if (o is ISERepeatable)
                return ((ISERepeatable)o).Name;
            return o.ToString();
        }

        /// <summary>The step on the values of its operands: the new value (arithmetic) or true/false (condition).</summary>
        public abstract object Calculate(object Value1, object Value2, object Value3);

        public Operation Clone()
        {
            var c = (Operation)MemberwiseClone();
            c.Stored = (Operand[])Stored.Clone();
            return c;
        }

        #region values

        private static bool IsNumber(object o)
        {
            return o is int || o is long || o is short || o is decimal || o is double || o is float || o is byte;
        }

        /// <summary>A number: numeric types, text in either decimal notation ("2.5", "2,5"), true = 1.</summary>
        public static bool TryNumber(object o, out decimal n)
        {
            n = 0;
            if (IsNumber(o))
            {
                n = Convert.ToDecimal(o);
                return true;
            }
            if (o is bool)
            {
                n = (bool)o ? 1 : 0;
                return true;
            }
            if (o is TimeSpan)
            {
                n = (decimal)((TimeSpan)o).TotalMinutes;
                return true;
            }
            string s = o as string;
            return s != null && decimal.TryParse(s.Trim().Replace(',', '.'), NumberStyles.Number, CultureInfo.InvariantCulture, out n);
        }

        /// <summary>A time: a time, the time of a date, text "h:mm" (or "h:mm:ss", hours past 24 and a sign allowed), a number of minutes; empty counts as 0.</summary>
        public static bool TryTime(object o, out TimeSpan t)
        {
            t = TimeSpan.Zero;
            if (o == null)
                return true;
            if (o is TimeSpan)
            {
                t = (TimeSpan)o;
                return true;
            }
            if (o is DateTime)
            {
                t = ((DateTime)o).TimeOfDay;
                return true;
            }
            decimal n;
            string s = o as string;
            if (s != null)
            {
                s = s.Trim();
                if (s.Length == 0)
                    return true;
                if (s.Contains(":"))
                {
                    bool neg = s.StartsWith("-");
                    string[] p = s.TrimStart('-', '+').Split(':');
                    int h, m, sec = 0;
                    if (p.Length > 3 || !int.TryParse(p[0], out h) || !int.TryParse(p[1], out m) || (p.Length == 3 && !int.TryParse(p[2], out sec)))
                        return false;
                    t = new TimeSpan(h, m, sec);
                    if (neg)
                        t = t.Negate();
                    return true;
                }
            }
            if (TryNumber(o, out n))
            {
                t = TimeSpan.FromMinutes((double)n);
                return true;
            }
            return false;
        }

        private static readonly string[] DateFormats = { "dd/MM/yyyy", "d/M/yyyy", "dd/MM/yyyy HH:mm", "dd/MM/yyyy HH:mm:ss", "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss", "ddMMyyyy", "yyyyMMdd" };

        /// <summary>A date: a date, or text as dd/MM/yyyy, yyyy-MM-dd, ddMMyyyy, yyyyMMdd (with or without the time).</summary>
        public static bool TryDate(object o, out DateTime d)
        {
            d = DateTime.MinValue;
            if (o is DateTime)
            {
                d = (DateTime)o;
                return true;
            }
            string s = o as string;
            return s != null && DateTime.TryParseExact(s.Trim(), DateFormats, CultureInfo.InvariantCulture, DateTimeStyles.None, out d);
        }

        /// <summary>A decimal without the trailing zeros of its scale (5.0 gives 5).</summary>
        private static decimal Trim(decimal d)
        {
            return d / 1.000000000000000000000000000000000m;
        }

        /// <summary>Compares two values as times, dates, numbers or text (text ignoring case), in this order of preference.</summary>
        public static int CompareValues(object a, object b)
        {
            if (a is TimeSpan || b is TimeSpan || (a is DateTime && !(b is DateTime) && IsTimeText(b)) || (b is DateTime && !(a is DateTime) && IsTimeText(a)))
            {
                TimeSpan x, y;
                if (TryTime(a, out x) && TryTime(b, out y))
                    return x.CompareTo(y);
            }
            if (a is DateTime || b is DateTime)
            {
                DateTime x, y;
                if (TryDate(a, out x) && TryDate(b, out y))
                    return x.CompareTo(y);
            }
            decimal m, n;
            if (TryNumber(a, out m) && TryNumber(b, out n))
                return m.CompareTo(n);
            return string.Compare(Convert.ToString(a, CultureInfo.InvariantCulture) ?? "", Convert.ToString(b, CultureInfo.InvariantCulture) ?? "", StringComparison.OrdinalIgnoreCase);
        }

        private static bool IsTimeText(object o)
        {
            string s = o as string;
            return s != null && s.Contains(":") && !s.Contains("/") && !s.Contains("-");
        }

        /// <summary>
        /// a + b (sign 1) or a - b (sign -1): times (a number counts as minutes), a date moved by a
        /// time or by days, numbers, else text (appended, or its occurrences removed).
        /// </summary>
        public static object Sum(object a, object b, int sign)
        {
            TimeSpan x, y;
            if (a is DateTime)
            {
                decimal days;
                if (b is TimeSpan || IsTimeText(b))
                {
                    if (TryTime(b, out y))
                        return ((DateTime)a).Add(sign > 0 ? y : y.Negate());
                }
                else if (TryNumber(b, out days))
                    return ((DateTime)a).AddDays((double)(sign * days));
            }
            if ((a is TimeSpan || b is TimeSpan) && TryTime(a, out x) && TryTime(b, out y))
                return sign > 0 ? x + y : x - y;
            decimal m, n;
            if ((a == null || TryNumber(a, out m)) && TryNumber(b, out n))
            {
                TryNumber(a, out m);
                return Trim(m + sign * n);
            }
            string sa = Convert.ToString(a, CultureInfo.InvariantCulture) ?? "";
            string sb = Convert.ToString(b, CultureInfo.InvariantCulture) ?? "";
            if (sign > 0)
                return sa + sb;
            return sb.Length == 0 ? sa : sa.Replace(sb, "");
        }

        /// <summary>b taken as the kind of a (a time, a date, a number) where it can be read so; else b as it is.</summary>
        public static object ConvertLike(object a, object b)
        {
            TimeSpan t;
            DateTime d;
            decimal n;
            if (a is TimeSpan && TryTime(b, out t))
                return t;
            if (a is DateTime && TryDate(b, out d))
                return d;
            if (IsNumber(a) && TryNumber(b, out n))
                return Trim(n);
            return b;
        }

        /// <summary>(a mod b) = c, in minutes when a or b is a time; false when b is 0.</summary>
        public static bool ModEquals(object a, object b, object c)
        {
            bool times = a is TimeSpan || b is TimeSpan;
            decimal x, y, z;
            TimeSpan t;
            if (times)
            {
                if (!TryTime(a, out t)) return false;
                x = (decimal)t.TotalMinutes;
                if (!TryTime(b, out t)) return false;
                y = (decimal)t.TotalMinutes;
                if (!TryTime(c, out t)) return false;
                z = (decimal)t.TotalMinutes;
            }
            else
            {
                if (!TryNumber(a, out x) || !TryNumber(b, out y))
                    return false;
                if (!TryNumber(c, out z))
                {
                    if (c != null && Convert.ToString(c).Trim().Length > 0)
                        return false;
                    z = 0;
                }
            }
            if (y == 0)
                return false;
            return x % y == z;
        }

        #endregion
    }

    public class OP_Plus : Operation
    {
        public OP_Plus()
        {
            OperationName = "Somma";
        }

        public override object Calculate(object Value1, object Value2, object Value3)
        {
            return Sum(Value1, Value2, 1);
        }
    }

    public class OP_Minus : Operation
    {
        public OP_Minus()
        {
            OperationName = "Sottrai";
        }

        public override object Calculate(object Value1, object Value2, object Value3)
        {
            return Sum(Value1, Value2, -1);
        }
    }

    /// <summary>The value becomes the right operand (read as the kind of the value where it can be).</summary>
    public class OP_Assign : Operation
    {
        public OP_Assign()
        {
            OperationName = "Assegna";
        }

        public override object Calculate(object Value1, object Value2, object Value3)
        {
            return ConvertLike(Value1, Value2);
        }
    }

    public class OP_Equals : Operation
    {
        public OP_Equals()
        {
            OperationName = "Uguale a";
        }

        public override object Calculate(object Value1, object Value2, object Value3)
        {
            return CompareValues(Value1, Value2) == 0;
        }
    }

    public class OP_NotEquals : Operation
    {
        public OP_NotEquals()
        {
            OperationName = "Diverso da";
        }

        public override object Calculate(object Value1, object Value2, object Value3)
        {
            return CompareValues(Value1, Value2) != 0;
        }
    }

    public class OP_GreaterThan : Operation
    {
        public OP_GreaterThan()
        {
            OperationName = "Maggiore di";
        }

        public override object Calculate(object Value1, object Value2, object Value3)
        {
            return CompareValues(Value1, Value2) > 0;
        }
    }

    public class OP_LessThan : Operation
    {
        public OP_LessThan()
        {
            OperationName = "Minore di";
        }

        public override object Calculate(object Value1, object Value2, object Value3)
        {
            return CompareValues(Value1, Value2) < 0;
        }
    }

    /// <summary>True when the left operand divided by the right leaves the third (e.g. the day's counter mod 2 = 0).</summary>
    public class OP_Mod : Operation
    {
        public OP_Mod()
        {
            OperationName = "Modulo";
            OperatorCount = 3;
        }

        public override object Calculate(object Value1, object Value2, object Value3)
        {
            return ModEquals(Value1, Value2, Value3);
        }
    }
}
