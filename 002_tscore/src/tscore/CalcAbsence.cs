using System;

namespace tscore
{
    /// <summary>
    /// An excused absence (ts_schedules_ex) as the calculation counted it on one day: its code and
    /// name, and the minutes it covers (the planned time for a whole-day absence, its own minutes
    /// for an hourly one, never more than the planned time left unworked).
    /// </summary>
    public class CalcAbsence
    {
        public string Code = "";
        public string Name = "";
        public DateTime Day;
        public int Amount;
    }
}
