using System;

namespace AlraTo.Client.Events
{
    /// <summary>
    /// Base of the event arguments: which terminal the event came from.
    /// </summary>
    public class ClientInfo
    {
        public String IPAddress { get; set; }
        public String SerialNumber { get; set; }
    }
}
