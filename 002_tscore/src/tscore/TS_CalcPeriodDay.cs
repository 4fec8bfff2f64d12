using System;
using System.Collections.Generic;
using Newtonsoft.Json;
using static tscore.mdlData;

namespace tscore
{
    /// <summary>
    /// One day of a calculation period (minutes): the plan and timeline of the day (none when no
    /// plan applies), its presences and rejected clockings, and what the calculation made of them.
    /// </summary>
    public class TS_CalcPeriodDay
    {
        /// <summary>The texts the reports write beside the day.</summary>
        public class DayObservations
        {
            /// <summary>Late entrance, early exit, unexcused absence, break not clocked, overtime over the cap.</summary>
            public List<string> Alerts = new List<string>();
            /// <summary>Why each rejected clocking was rejected.</summary>
            public List<string> InvalidRecordMessages = new List<string>();
            public List<string> WorkCodeMessages = new List<string>();
            /// <summary>The excused absences of the day and the notes of its clockings marked to show on the report.</summary>
            public List<string> Observations = new List<string>();
        }

        public DateTime Day;
        [JsonIgnore]
        public TS_Calendar Calendar;
        [JsonIgnore]
        public TS_TimeTable TimeTable;
        /// <summary>The planned time of the day; null when no plan applies.</summary>
        public TS_TimeLine TimeLine;
        /// <summary>The excused absences on the day (of the nearest subject that has any).</summary>
        [JsonIgnore]
        public List<UserSchedulesExDay> Absences = new List<UserSchedulesExDay>();

        public List<TS_Presence> Presenses = new List<TS_Presence>();
        /// <summary>Clockings invalidated in the database or left without a partner.</summary>
        public List<TS_Record> invalidRecords = new List<TS_Record>();

        /// <summary>Minutes present (rounded presences, rounded total), breaks not taken off.</summary>
        public int ServiceTotal;
        /// <summary>Planned service of the day.</summary>
        public int CalandarTime;
        public int Ordinary_Day;
        public int Ordinary_Night;
        public int OverTime_Day;
        public int Overtime_Night;
        /// <summary>Break minutes taken off the presences (rigid breaks worked through, breaks not taken).</summary>
        public int Pause;
        /// <summary>Excused absence.</summary>
        public int AbsenceG;
        /// <summary>Unexcused absence: planned time neither worked nor excused.</summary>
        public int AbsenceNG;
        /// <summary>Overtime beyond the daily or weekly cap, not counted.</summary>
        public int DiscardedOverTime;
        public List<CalcAbsence> CalculatedAbsences = new List<CalcAbsence>();
        public DayObservations Observations = new DayObservations();

        public TS_CalcPeriodDay()
        {
        }

        public TS_CalcPeriodDay(DateTime Day)
        {
            this.Day = Day.Date;
        }

        [JsonIgnore]
        public int Ordinary
        {
            get { return Ordinary_Day + Ordinary_Night; }
        }

        [JsonIgnore]
        public int OverTime
        {
            get { return OverTime_Day + Overtime_Night; }
        }

        /// <summary>Drops what a previous calculation left.</summary>
        internal void Clear()
        {
            Presenses.Clear();
            invalidRecords.Clear();
            CalculatedAbsences.Clear();
            Observations = new DayObservations();
            ServiceTotal = CalandarTime = Ordinary_Day = Ordinary_Night = OverTime_Day = Overtime_Night = 0;
            Pause = AbsenceG = AbsenceNG = DiscardedOverTime = 0;
        }
    }
}
