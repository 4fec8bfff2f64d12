/*
 * Wraps the camera_data JSON array; an absent array deserializes as null, not empty.
 */
using System.Runtime.Serialization;

namespace AlraTo.Client.Packets
{
	[DataContract]
	internal class CameraConfigurationResponseData
	{
		[DataMember(Name = "camera_data")]
		internal CameraConfigurationData[] CameraConfigurations { get; set; }
	}
}
