/*
 * Carries an id with current and new password; the keys "current passwd" and "new passwd" contain
 * spaces and must match exactly.
 */
using System.Runtime.Serialization;

namespace AlraTo.Client.Packets
{
    [DataContract]
    class LockAccountData
    {
        [DataMember(Name = "id")]
        public string ID { get; set; }

        [DataMember(Name = "current passwd")]
        public string Password { get; set; }

        [DataMember(Name = "new passwd")]
        public string NewPassword { get; set; }
    }
}
