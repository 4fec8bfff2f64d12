/*
 * Pairs a file string with an integer size, serialized under the keys file and size.
 */
using System.Runtime.Serialization;

namespace AlraTo.Client.Packets
{
    [DataContract]
    internal class FileData
    {
        [DataMember(Name = "file")]
        public string file { get; set; }

        [DataMember(Name = "size")]
        public int size { get; set; }
    }
}
