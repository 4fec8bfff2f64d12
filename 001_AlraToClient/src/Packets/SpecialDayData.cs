/*
 * Wraps a sized list of special days, each tying a type and a date string to a uuid and a schedule
 * type index.
 */
using AlraTo.Client.Entities;

using System.Runtime.Serialization;

namespace AlraTo.Client.Packets
{
    [DataContract]
    class SpecialDayDataEx
    {
        [DataMember(Name = "size")]
        public int ItemSize { get; set; }

        [DataMember(Name = "items")]
        public SpecialDayData[] Items { get; set; }
    }

    [DataContract]
    class SpecialDayData
    {
        [DataMember(Name = "sd_type")]
        public string Type { get; set; }

        [DataMember(Name = "uuid")]
        public string UserID { get; set; }

        [DataMember(Name = "sd_date")]
        public string Day { get; set; }

        /// <summary>
        /// This st_idx is the same key read as ID in ScheduleTypeData.
        /// </summary>
        [DataMember(Name = "st_idx")]
        public int ScheduleType { get; set; }
    }
}
