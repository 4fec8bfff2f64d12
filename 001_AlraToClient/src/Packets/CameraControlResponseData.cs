/*
 * Reply to a camera control request: a success flag plus a status text.
 */
using System.Runtime.Serialization;

namespace AlraTo.Client.Packets
{
	[DataContract]
	internal class CameraControlResponseData
	{
		[DataMember(Name = "success")]
		internal bool Success { get; set; }

		[DataMember(Name = "status")]
		internal string Status { get; set; }
	}
}
