/*
 * Carries a user's auth period: from and to times as strings, a used value, and a schedule index
 * under sc_idx, the key ScheduleInfoData reads as ID.
 */
using System.Runtime.Serialization;

namespace AlraTo.Client.Packets
{
    [DataContract]
    internal class UserAuthPeriodData
    {
        [DataMember(Name = "uuid")]
        public string UserUUID { get; set; }

        [DataMember(Name = "from_time")]
        public string StartDateTime { get; set; }

        [DataMember(Name = "to_time")]
        public string EndDateTime { get; set; }

        [DataMember(Name = "used")]
        public int Used { get; set; }

        [DataMember(Name = "sc_idx")]
        public int Schedule { get; set; }
    }
}
