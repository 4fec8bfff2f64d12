using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace tscore
{
    public static partial class mdlComune
    {
        private static readonly Dictionary<LoopType, string> LoopTypeNames = new Dictionary<LoopType, string>
        {
            { LoopType.Generic, "Generale" },
            { LoopType.Users, "Utenti" },
            { LoopType.Period, "Periodo" },
            { LoopType.Days, "Giorni" },
            { LoopType.Records, "Timbrature" },
            { LoopType.Conditional, "Condizione" }
        };

        /// <summary>The caption of a kind of SmartExport data (the name of its tab and of its container).</summary>
        public static string LoopTypeToString(LoopType Type)
        {
            string s;
            return LoopTypeNames.TryGetValue(Type, out s) ? s : Type.ToString();
        }

        /// <summary>The kind of SmartExport data of a caption (Generic when none has it).</summary>
        public static LoopType StringToLoopType(string Text)
        {
            foreach (var kv in LoopTypeNames)
            {
                if (kv.Value == Text)
                    return kv.Key;
            }
            return LoopType.Generic;
        }

        /// <summary>The controls of type T inside Parent, at any depth, in the order of the control tree.</summary>
        public static IEnumerable<T> FindByType<T>(Control Parent) where T : Control
        {
            foreach (Control c in Parent.Controls)
            {
                if (c is T)
                    yield return (T)c;
                foreach (T sub in FindByType<T>(c))
                    yield return sub;
            }
        }
    }
}
