/*
 * Describes a database file by size, status and name; the DataMember attributes let the serializer
 * fill these internal properties.
 */
using System.Runtime.Serialization;

namespace AlraTo.Client.Packets
{
    [DataContract]
    internal class DatabaseResponseData
    {
        [DataMember(Name = "size")]
        internal int Size { get; set; }

        [DataMember(Name = "status")]
        internal string Status { get; set; }

        [DataMember(Name = "file")]
        internal string File { get; set; }

    }
}
