/*
 * One camera's settings as JSON, keyed by serial number, with mode text and an audio on/off flag.
 */
using System.Runtime.Serialization;

namespace AlraTo.Client.Packets
{
	[DataContract]
	internal class CameraConfigurationData
	{
		[DataMember(Name = "serial_number")]
		public string SerialNumber { get; set; }

		[DataMember(Name = "camera_mode")]
		public string CameraMode { get; set; }

		[DataMember(Name = "audio_enabled")]
		public bool AudioEnabled { get; set; }
	}
}
