using System;
using System.Collections.Generic;
using System.Linq;
using Newtonsoft.Json;

namespace tscore
{
    /// <summary>
    /// The days of one user from DateStart to DateEnd as the calculation works them out, with the
    /// clockings loaded around them (a day before and after, for shifts across midnight) and the
    /// rounding of the user's rules. The totals sum the days.
    /// </summary>
    public class TS_CalcPeriod
    {
        public int idUser;
        [JsonIgnore]
        public TS_User User;
        public DateTime DateStart;
        public DateTime DateEnd;
        /// <summary>The rounding and record limits of the user.</summary>
        public TS_TimeSettings Rounding = new TS_TimeSettings();
        /// <summary>The clockings from GetCalcDateStart to GetCalcDateEnd of the period.</summary>
        public List<TS_Record> Records = new List<TS_Record>();
        public Dictionary<DateTime, TS_CalcPeriodDay> Days = new Dictionary<DateTime, TS_CalcPeriodDay>();

        public TS_CalcPeriod()
        {
        }

        public TS_CalcPeriod(TS_User User, DateTime DateStart, DateTime DateEnd)
        {
            this.User = User;
            idUser = User.idUser;
            this.DateStart = DateStart.Date;
            this.DateEnd = DateEnd.Date;
            for (DateTime d = this.DateStart; d <= this.DateEnd; d = d.AddDays(1))
                Days.Add(d, new TS_CalcPeriodDay(d));
        }

        /// <summary>Where data is loaded from for a period starting on the day: the day before (a night shift started then ends on it).</summary>
        public static DateTime GetCalcDateStart(DateTime Date1)
        {
            return Date1.Date.AddDays(-1);
        }

        /// <summary>Where data is loaded to for a period ending on the day: the end of the day after (its night shift ends then).</summary>
        public static DateTime GetCalcDateEnd(DateTime Date2)
        {
            return Date2.Date.AddDays(2).AddSeconds(-1);
        }

        private int Sum(Func<TS_CalcPeriodDay, int> field)
        {
            return Days.Values.Sum(field);
        }

        [JsonIgnore]
        public int ServiceTotal { get { return Sum(d => d.ServiceTotal); } }
        [JsonIgnore]
        public int CalandarTime { get { return Sum(d => d.CalandarTime); } }
        [JsonIgnore]
        public int Ordinary_Day { get { return Sum(d => d.Ordinary_Day); } }
        [JsonIgnore]
        public int Ordinary_Night { get { return Sum(d => d.Ordinary_Night); } }
        [JsonIgnore]
        public int OverTime_Day { get { return Sum(d => d.OverTime_Day); } }
        [JsonIgnore]
        public int Overtime_Night { get { return Sum(d => d.Overtime_Night); } }
        [JsonIgnore]
        public int Pause { get { return Sum(d => d.Pause); } }
        [JsonIgnore]
        public int AbsenceG { get { return Sum(d => d.AbsenceG); } }
        [JsonIgnore]
        public int AbsenceNG { get { return Sum(d => d.AbsenceNG); } }
        [JsonIgnore]
        public int DiscardedOverTime { get { return Sum(d => d.DiscardedOverTime); } }
    }
}
