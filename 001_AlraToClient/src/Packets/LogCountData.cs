/*
 * Holds a single log count read from the count key.
 */
using System.Runtime.Serialization;

namespace AlraTo.Client.Packets
{
    [DataContract]
    class LogCountData
    {
        [DataMember(Name = "count")]
        public int Count { get; set; }
    }
}
