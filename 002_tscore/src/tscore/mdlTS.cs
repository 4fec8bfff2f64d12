using System;
using System.Windows.Forms;
using ToolKit;

namespace tscore
{
    /// <summary>
    /// Rounding rules as the pages show them: the step combos (minutes), the threshold
    /// NumericUpDowns ("soglia per arrotondamento in eccesso") and their example hints.
    /// </summary>
    [Microsoft.VisualBasic.CompilerServices.StandardModule]
    public static partial class mdlTS
    {
        /// <summary>Which rounding a threshold box belongs to; the pages use several names for each.</summary>
        public enum rounding_nud_type
        {
            Round_none = 0,
            Round_in = 1,
            Round_out = 2,
            Round_overall = 3,
            Round_overtime = 4,

            non_initialized = Round_none,
            input = Round_in,
            RoundIn = Round_in,
            output = Round_out,
            RoundOut = Round_out,
            totals = Round_overall,
            RoundTotal = Round_overall,
            overtimes = Round_overtime,
            RoundOvertime = Round_overtime,
            step_num = Round_overtime
        }

        /// <summary>rls_code of ts_rules.</summary>
        public enum TS_Rules_Codes
        {
            TS_Rounding = 1,
            ArrotondamentoOre = TS_Rounding
        }

        /// <summary>The rounding steps offered, in minutes (0 = no rounding).</summary>
        public static readonly int[] RoundingSteps = { 0, 5, 10, 15, 20, 30, 60 };

        /// <summary>Fills a rounding combo with the steps (ComboElement text/value).</summary>
        public static void PopulateRoundingCombo(ComboBox cb)
        {
            cb.DataSource = null;
            cb.Items.Clear();
            cb.DisplayMember = "Text";
            cb.ValueMember = "Value";
            foreach (int step in RoundingSteps)
                cb.Items.Add(new ComboElement<int>(StepText(step), step));
        }

        /// <summary>As PopulateRoundingCombo, with a first item -1: overtime rounded as the service.</summary>
        public static void PopulateOverTimeRoundingCombo(ComboBox cb)
        {
            PopulateRoundingCombo(cb);
            cb.Items.Insert(0, new ComboElement<int>("Come il servizio", -1));
        }

        private static string StepText(int step)
        {
            if (step <= 0)
                return "Nessuno";
            return step == 60 ? "1 ora" : step + " minuti";
        }

        /// <summary>
        /// Sets up a threshold box for a rounding step: the threshold runs from 0 (always round
        /// up) to the step itself (never round up). The step is kept in nud.Tag for the hint.
        /// </summary>
        /// <param name="value">the step in minutes (negative or 0: no rounding)</param>
        /// <param name="over">the threshold to show; -1 keeps the box's value</param>
        /// <param name="negative">the box rounds clock-ins (the hint speaks of entries)</param>
        /// <param name="neg_enable">keep the box enabled even without a step</param>
        public static void Prepara_Rounding_NUD(NumericUpDown nud, int value, int over = -1, bool negative = false, Label lb_hint = null,
            mdlTS.rounding_nud_type rounding_nud_type = mdlTS.rounding_nud_type.Round_none, bool neg_enable = true)
        {
            int step = Math.Max(value, 0);
            decimal current = over >= 0 ? over : nud.Value;
            nud.Minimum = 0;
            nud.Maximum = step;
            nud.Value = Math.Max(0, Math.Min(step, current));
            nud.Enabled = step > 0 || neg_enable;
            nud.Tag = negative ? -step : step;
            if (lb_hint != null)
                Write_Round_Hint(lb_hint, nud, rounding_nud_type);
        }

        /// <summary>Writes an example of the rounding the box sets up (two minutes either side of the threshold).</summary>
        public static void Write_Round_Hint(Label lbl, NumericUpDown nud, mdlTS.rounding_nud_type tipo)
        {
            if (lbl == null || nud == null)
                return;
            lbl.Text = RoundHint(nud.Tag is int ? Math.Abs((int)nud.Tag) : (int)nud.Maximum, (int)nud.Value, tipo);
        }

        /// <summary>
        /// The hint text, e.g. step 15 threshold 8 on an entry: "Es.: 08:07 → 08:00, 08:08 → 08:15".
        /// </summary>
        public static string RoundHint(int step, int over, mdlTS.rounding_nud_type tipo)
        {
            if (step <= 0)
                return "Nessun arrotondamento";
            int base_min = tipo == mdlTS.rounding_nud_type.Round_in || tipo == mdlTS.rounding_nud_type.Round_out ? 8 * 60 : 7 * 60;
            string what = tipo == mdlTS.rounding_nud_type.Round_in ? "Ingresso" : tipo == mdlTS.rounding_nud_type.Round_out ? "Uscita" : "Totale";
            var text = new System.Text.StringBuilder("Es. " + what + ": ");
            if (over > 0)
            {
                int below = base_min + over - 1;
                text.AppendFormat("{0} → {1}", Clock(below), Clock(TS_TimeSettings.RoundMinutes(below, step, over)));
            }
            if (over < step)
            {
                int above = base_min + Math.Max(over, 1);
                if (over > 0)
                    text.Append(", ");
                text.AppendFormat("{0} → {1}", Clock(above), Clock(TS_TimeSettings.RoundMinutes(above, step, over)));
            }
            return text.ToString();
        }

        private static string Clock(int minutes)
        {
            return string.Format("{0:00}:{1:00}", minutes / 60, minutes % 60);
        }
    }
}
