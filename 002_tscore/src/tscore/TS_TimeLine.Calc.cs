using System;
using System.Collections.Generic;
using System.Linq;
using Newtonsoft.Json;

namespace tscore
{
    public partial class TS_TimeLine
    {
        /// <summary>The timetable's day holds (TS_TimeTable.ValidatedDays); a failing day gives no hours.</summary>
        public bool Valid = true;

        /// <summary>The service lies at set times of the clock (fixed or partially flexible hours with spans).</summary>
        [JsonIgnore]
        public bool HasFixedTimes
        {
            get { return (Flexibility == TimeFlexibility.None || Flexibility == TimeFlexibility.Partial) && Spans.Any(s => !s.IsBreak); }
        }

        /// <summary>
        /// The service spans (or, with Breaks, the rigid break spans) laid on a date and moved by
        /// shift: a span past 24:00 ends on the next day.
        /// </summary>
        public List<Tuple<DateTime, DateTime>> On(DateTime Day, TimeSpan Shift, bool Breaks)
        {
            return Spans.Where(s => s.IsBreak == Breaks)
                .Select(s => Tuple.Create(Day.Date + s.Start + Shift, Day.Date + s.End + Shift))
                .ToList();
        }
    }
}
