using System;
using MySql.Data.MySqlClient;
using ToolKit;

namespace tscore
{
    /// <summary>
    /// The night service: when enabled, hours worked from NightStart for NightLen minutes are
    /// night hours. Kept in the ts_settings row Cod 2 (Val1 enabled "1"/"0", Val2 start in
    /// minutes after midnight, Val3 length in minutes).
    /// </summary>
    public class TS_DayNight
    {
        public bool Enabled = false;
        public TimeSpan NightStart = new TimeSpan(22, 0, 0);
        public int NightLen = 480;

        public void Load(MySqlConnection cn = null)
        {
            Apply(mysql.FillDR(cn, "SELECT Val1, Val2, Val3 FROM ts_settings WHERE Cod = @Cod", TS_Advanced.cod_daynight));
        }

        private void Apply(System.Data.DataRow dr)
        {
            if (dr == null)
                return;
            Enabled = dr["Val1"].ToString() == "1";
            int start, len;
            if (int.TryParse(dr["Val2"].ToString(), out start))
                NightStart = TimeSpan.FromMinutes(start);
            if (int.TryParse(dr["Val3"].ToString(), out len))
                NightLen = len;
        }

        public bool Save(MySqlConnection cn = null)
        {
            return TS_Advanced.Write(cn, TS_Advanced.cod_daynight, Enabled ? "1" : "0",
                ((int)NightStart.TotalMinutes).ToString(), NightLen.ToString());
        }
    }
}
