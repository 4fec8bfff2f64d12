using System;

namespace AlraTo.Client.Entities
{
    /// <summary>
    /// A time slot of an access schedule (schedule type on the wire).
    /// </summary>
    public class ScheduleTime
    {
        public int Index { get; set; }
        public int ID { get; set; }
        public String StartTime { get; set; }
        public String EndTime { get; set; }
        public Schedule_Operation_Mode Operation { get; set; }
    }

    /// <summary>
    /// An access schedule entry (schedule info on the wire).
    /// </summary>
    public class Schedule
    {
        public int ID { get; set; }
        public int Index { get; set; }
        public int ScheduleTime { get; set; }
        public Schedule_Type Type { get; set; }
        public Schedule_Repeat_Type Condition { get; set; }
        public int RepeatDay { get; set; }
        public String StartDate { get; set; }
    }

    public class SpecialDay
    {
        public Schedule_Type Type { get; set; }
        public String UserID { get; set; }
        public String Date { get; set; }
        public int ScheduleTI { get; set; }
    }

    public class UserSchedule
    {
        public String UserID { get; set; }
        public int Schedule { get; set; }
    }
}
