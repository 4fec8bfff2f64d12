/*
 * Wraps a sized list of schedule time items, each with start and end times kept as strings.
 */
using AlraTo.Client.Entities;

using System.Runtime.Serialization;

namespace AlraTo.Client.Packets
{
    [DataContract]
    class ScheduleTypeDataEx
    {
        [DataMember(Name = "size")]
        public int ItemSize { get; set; }

        [DataMember(Name = "items")]
        public ScheduleTypeData[] Items { get; set; }
    }

    [DataContract]
    class ScheduleTypeData
    {
        [DataMember(Name = "sti_idx")]
        public int Index { get; set; }

        /// <summary>
        /// Here st_idx fills ID while sti_idx fills Index; the same st_idx key is ScheduleTime in
        /// ScheduleInfoData.
        /// </summary>
        [DataMember(Name = "st_idx")]
        public int ID { get; set; }

        [DataMember(Name = "sti_start_time")]
        public string StartTime { get; set; }

        [DataMember(Name = "sti_end_time")]
        public string EndTime { get; set; }

        /// <summary>
        /// The sti_type string is exposed as Operation.
        /// </summary>
        [DataMember(Name = "sti_type")]
        public string Operation { get; set; }
    }
}
