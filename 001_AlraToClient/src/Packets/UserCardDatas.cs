/*
 * Data-contract body pairing a user id, serialized as user_uuid, with that user's card records,
 * serialized under the name cards.
 */
using System.Collections.Generic;

namespace AlraTo.Client.Packets
{
    [System.Runtime.Serialization.DataContractAttribute()]
    internal class UserCardDatas
    {
        [System.Runtime.Serialization.DataMemberAttribute(Name="user_uuid")]
        public string UserID;
        [System.Runtime.Serialization.DataMemberAttribute()]
        public List<UserCardData> cards { get; set; }
        public UserCardDatas()
        {

        }
    }
}
