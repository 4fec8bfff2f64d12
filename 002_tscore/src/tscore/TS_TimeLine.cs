using System;
using System.Collections.Generic;

namespace tscore
{
    /// <summary>
    /// The planned time of one weekday of a timetable, laid out on the clock: the service and
    /// break spans of its fixed-time segments (times of day, past 24:00 on a night shift) and the
    /// day's service and break minutes. Flexible hours have minutes but no spans.
    /// </summary>
    public partial class TS_TimeLine
    {
        public class Span
        {
            public TimeSpan Start;
            public TimeSpan End;
            public bool IsBreak;
            public TS_TimeSegment Segment;
        }

        public DayOfWeek Day;
        public TimeFlexibility Flexibility = TimeFlexibility.None;
        public List<Span> Spans = new List<Span>();
        public int ServiceMinutes;
        public int PauseMinutes;

        public TS_TimeLine()
        {
        }

        public TS_TimeLine(TS_TimeTable tt, DayOfWeek day)
        {
            Day = day;
            Flexibility = tt.Flexibility;
            var vd = tt.ValidatedDays(day);
            ServiceMinutes = vd.TotalService;
            PauseMinutes = vd.TotalPause;
            foreach (var s in tt.Segments)
            {
                var sd = s.Days[(int)day];
                if (!sd.HasFixedTimes || !sd.HasLength)
                    continue;
                Spans.Add(new Span { Start = sd.StartTime, End = sd.EndTime, Segment = s });
                if (s.Type == SegmentType.TimeWithPauseSegment && s.Pause_MustHaveStartTime && sd.PauseMinutes > 0)
                {
                    TimeSpan start = sd.BreakChunk.StartTime < sd.StartTime ? sd.BreakChunk.StartTime + TimeSpan.FromDays(1) : sd.BreakChunk.StartTime;
                    Spans.Add(new Span { Start = start, End = start + sd.BreakChunk.Duration, IsBreak = true, Segment = s });
                }
            }
            Spans.Sort((a, b) => a.Start != b.Start ? a.Start.CompareTo(b.Start) : a.IsBreak.CompareTo(b.IsBreak));
        }
    }
}
