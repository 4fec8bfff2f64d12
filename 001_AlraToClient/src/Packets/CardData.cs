/*
 * Wraps a single card value, serialized under the key "card".
 */
using System.Runtime.Serialization;

namespace AlraTo.Client.Packets
{
    [DataContract]
    internal class CardData
    {
        [DataMember(Name = "card")]
        public string card { get; set; }
    }
}
