/*
 * Holds one configuration entry: a title plus separate string, int, float and bool value slots,
 * serialized under the keys title, string, int, float and bool.
 */
using System.Runtime.Serialization;

namespace AlraTo.Client.Packets
{
    [DataContract]
    internal class ConfigData
    {
        [DataMember(Name = "title")]
        public string title { get; set; }

        [DataMember(Name = "string")]
        public string valString { get; set; }

        [DataMember(Name = "int")]
        public int valInt { get; set; }

        [DataMember(Name = "float")]
        public float valFloat { get; set; }

        [DataMember(Name = "bool")]
        public bool valBool { get; set; }
    }
}
