/*
 * Wraps a list of schedule entries with a separate size field; each entry is filled from sc_ and
 * si_ keys plus st_idx.
 */
using AlraTo.Client.Entities;

using System.Runtime.Serialization;

namespace AlraTo.Client.Packets
{
    [DataContract]
    class ScheduleInfoDataEx
    {
        [DataMember(Name = "size")]
        public int ItemSize { get; set; }

        [DataMember(Name = "items")]
        public ScheduleInfoData[] Items { get; set; }
    }

    [DataContract]
    class ScheduleInfoData
    {
        /// <summary>
        /// The C# names differ from the keys: sc_idx fills ID, si_idx fills Index and st_idx fills
        /// ScheduleTime.
        /// </summary>
        [DataMember(Name = "sc_idx")]
        public int ID { get; set; }

        [DataMember(Name = "si_idx")]
        public int Index { get; set; }

        [DataMember(Name = "st_idx")]
        public int ScheduleTime { get; set; }

        [DataMember(Name = "sc_type")]
        public string Type { get; set; }

        [DataMember(Name = "sc_cond")]
        public string Condition { get; set; }

        [DataMember(Name = "sc_re_day")]
        public int RepeatDay { get; set; }

        /// <summary>
        /// The start date stays a string; no date parsing happens here.
        /// </summary>
        [DataMember(Name = "sc_start_date")]
        public string StartDate { get; set; }
    }
}
