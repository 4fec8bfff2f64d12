/*
 * Reports four door hardware states as raw integers under the keys door_sensor, relay, rte and
 * tamper, with no mapping to named values.
 */
using System.Runtime.Serialization;

namespace AlraTo.Client.Packets
{
    [DataContract]
    internal class DoorStatusResponseData
    {
        [DataMember(Name = "door_sensor")]
        public int DoorSensor { get; set; }

        [DataMember(Name = "relay")]
        public int Relay { get; set; }

        [DataMember(Name = "rte")]
        public int RTE { get; set; }

        [DataMember(Name = "tamper")]
        public int Tamper { get; set; }
    }
}
