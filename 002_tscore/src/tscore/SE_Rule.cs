using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using Newtonsoft.Json;

namespace tscore
{
    /// <summary>
    /// A property of a SmartExport item (how an object's value is written, how a group joins its
    /// objects, how a loop ends its turns), applied when Valid. Its settings are the ValueList
    /// bindings, which the properties page edits.
    /// </summary>
    public class SE_Rule
    {
        public enum RuleKind
        {
            /// <summary>Length, fill character, right alignment: the text is padded or cut to the length.</summary>
            FixedLength,
            /// <summary>A .NET format for dates and numbers (e.g. ddMMyyyy, 0000).</summary>
            Format,
            /// <summary>Times as decimal hours: decimals, separator (8:30 gives 8,50; with no separator 850).</summary>
            DecimalHours,
            /// <summary>Times as whole minutes.</summary>
            Minutes,
            /// <summary>The text written when the value is empty or zero.</summary>
            WhenEmpty,
            UpperCase,
            /// <summary>Text written before and after the value.</summary>
            PrefixSuffix,
            /// <summary>The text between the parts of a group or the turns of a loop.</summary>
            Separator,
            /// <summary>A new line after the group, or after each turn of a loop.</summary>
            NewLine
        }

        public RuleKind Kind;
        public string Name;
        public List<mdlComune.TS_ControlBinding> ValueList = new List<mdlComune.TS_ControlBinding>();
        [JsonIgnore]
        public ISERepeatable Parent;

        public bool Valid { get; set; }

        public SE_Rule()
        {
        }

        public SE_Rule(RuleKind Kind, bool Valid = false)
        {
            this.Kind = Kind;
            this.Valid = Valid;
            switch (Kind)
            {
                case RuleKind.FixedLength:
                    Name = "Lunghezza fissa";
                    Add("Lunghezza", 10);
                    Add("Riempimento", " ");
                    Add("Allinea a destra", false);
                    break;
                case RuleKind.Format:
                    Name = "Formato";
                    Add("Formato", "");
                    break;
                case RuleKind.DecimalHours:
                    Name = "Ore decimali";
                    Add("Decimali", 2);
                    Add("Separatore", ",");
                    break;
                case RuleKind.Minutes:
                    Name = "In minuti";
                    break;
                case RuleKind.WhenEmpty:
                    Name = "Se vuoto o zero";
                    Add("Testo", "");
                    break;
                case RuleKind.UpperCase:
                    Name = "Maiuscolo";
                    break;
                case RuleKind.PrefixSuffix:
                    Name = "Testo prima e dopo";
                    Add("Prima", "");
                    Add("Dopo", "");
                    break;
                case RuleKind.Separator:
                    Name = "Separatore";
                    Add("Separatore", ";");
                    break;
                case RuleKind.NewLine:
                    Name = "A capo";
                    break;
            }
        }

        private void Add(string text, object value)
        {
            ValueList.Add(new mdlComune.TS_ControlBinding(text, value));
        }

        /// <summary>Setting i as text ("" when missing).</summary>
        public string Text(int i)
        {
            return i < ValueList.Count ? Convert.ToString(ValueList[i].Value, CultureInfo.InvariantCulture) ?? "" : "";
        }

        /// <summary>Setting i as a number (0 when it is not one).</summary>
        public int Number(int i)
        {
            decimal n;
            return i < ValueList.Count && Operation.TryNumber(ValueList[i].Value, out n) ? (int)n : 0;
        }

        /// <summary>Setting i as true/false.</summary>
        public bool Flag(int i)
        {
            if (i >= ValueList.Count || ValueList[i].Value == null)
                return false;
            object v = ValueList[i].Value;
            bool b;
            return v is bool ? (bool)v : bool.TryParse(v.ToString(), out b) && b;
        }

        /// <summary>The valid rule of the kind among rules (null when none).</summary>
        public static SE_Rule Find(List<SE_Rule> rules, RuleKind kind)
        {
            return rules == null ? null : rules.FirstOrDefault(r => r.Valid && r.Kind == kind);
        }
    }
}
