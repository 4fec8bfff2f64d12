/*
 * Holds one integer door status read from the cur_door_status key.
 */
using System.Runtime.Serialization;

namespace AlraTo.Client.Packets
{
    [DataContract]
    internal class CurDoorStatusResponseData
    {
        [DataMember(Name = "cur_door_status")]
        public int curDoorStatus { get; set; }
    }
}
