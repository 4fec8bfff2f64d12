/*
 * Reply carrying one lock_uid string, null if the key is absent.
 */
using System.Runtime.Serialization;

namespace AlraTo.Client.Packets
{
	[DataContract]
	internal class LockResponseData
	{
		[DataMember(Name = "lock_uid")]
		internal string LockUID { get; set; }
	}
}
