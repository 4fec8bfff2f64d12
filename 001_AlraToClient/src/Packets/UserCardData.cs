/*
 * Plain card fields filled by UserOperations.ConvertCardDatss; Card holds the card's SerialNo.
 */
using AlraTo.Client.Entities;

namespace AlraTo.Client.Packets
{
    class UserCardData
    {
        public string SubID { get; set; }
        public string Card { get; set; }
        public string Remark { get; set; }
    }
    
}
