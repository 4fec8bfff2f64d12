/*
 * Holds an id and password, serialized under the keys id and passwd.
 */
using System.Runtime.Serialization;

namespace AlraTo.Client.Packets
{
    [DataContract]
    class LockData
    {
        [DataMember(Name = "id")]
        public string ID { get; set; }

        [DataMember(Name = "passwd")]
        public string Password { get; set; }
    }
}
