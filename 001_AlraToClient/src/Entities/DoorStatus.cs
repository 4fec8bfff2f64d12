/*
 * Four integer readings for a door: sensor, relay, tamper and RTE, with no range enforced here.
 */
namespace AlraTo.Client.Entities
{
    public class DoorStatus
    {
        public int DoorSensor { get; set; }
        public int Relay { get; set; }
        public int Tamper { get; set; }
        public int RTE { get; set; }
    }
}
