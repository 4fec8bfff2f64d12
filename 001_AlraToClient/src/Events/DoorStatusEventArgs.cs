/*
 * Event payload wrapping a DoorStatus, which the constructor sets to a new instance so it starts
 * out non-null.
 */
using AlraTo.Client.Entities;
using AlraTo.Client.Packets;

namespace AlraTo.Client.Events
{
    public class DoorStatusEventArgs : ClientInfo
    {
        public DoorStatusEventArgs()
        {
            DoorStatus = new DoorStatus();
        }

        public DoorStatus DoorStatus { get; set; }
    }
}
