using System;

namespace tscore
{
    /// <summary>
    /// An entrance and the exit that closes it: the clockings as taken, and their times rounded by
    /// the subject's rules (entrance by RoundIn, exit by RoundOut).
    /// </summary>
    public class TS_Presence
    {
        public TS_Record EntranceRecord;
        public TS_Record ExitRecord;
        /// <summary>The entrance rounded.</summary>
        public DateTime Entrance;
        /// <summary>The exit rounded (never before the rounded entrance).</summary>
        public DateTime Exit;

        public TS_Presence()
        {
        }

        public TS_Presence(TS_Record EntranceRecord, TS_Record ExitRecord, TS_TimeSettings Rounding)
        {
            this.EntranceRecord = EntranceRecord;
            this.ExitRecord = ExitRecord;
            Entrance = Rounding.ApplyRoundIn(EntranceRecord.Corrections.logTime);
            Exit = Rounding.ApplyRoundOut(ExitRecord.Corrections.logTime);
            if (Exit < Entrance)
                Exit = Entrance;
        }

        /// <summary>Minutes between the rounded entrance and exit.</summary>
        public int Minutes
        {
            get { return (int)(Exit - Entrance).TotalMinutes; }
        }

        /// <summary>
        /// The entrance (IN) or exit (OUT) time as HH:mm: as clocked with ShowRealRecordTimes,
        /// else rounded.
        /// </summary>
        public string WriteRecordTime(ts_directions Direction, bool ShowRealRecordTimes)
        {
            bool entrance = Direction == ts_directions.Entrance;
            if (ShowRealRecordTimes)
                return (entrance ? EntranceRecord : ExitRecord).WriteRecordTime();
            return (entrance ? Entrance : Exit).ToString("HH:mm");
        }
    }
}
