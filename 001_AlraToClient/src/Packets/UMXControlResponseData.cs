/*
 * Same shape as the camera control reply: success flag and status text under the same JSON keys.
 */
using System.Runtime.Serialization;

namespace AlraTo.Client.Packets
{
	[DataContract]
	internal class UMXControlResponseData
	{
		[DataMember(Name = "success")]
		internal bool Success { get; set; }

		[DataMember(Name = "status")]
		internal string Status { get; set; }
	}
}
