/*
 * Sends one integer operation code under the operation key.
 */
using System.Runtime.Serialization;

namespace AlraTo.Client.Packets
{
    [DataContract]
    class ManualOperationData
    {
        [DataMember(Name = "operation")]
        public int Operation { get; set; }
    }
}
