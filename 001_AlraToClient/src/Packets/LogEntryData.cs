/*
 * One log entry as JSON: id, event type, timestamp text, info and additional strings, an optional
 * key and a matched face image; user_uuid lands in SubjectUID.
 */
using System.Runtime.Serialization;

namespace AlraTo.Client.Packets
{
	[DataContract]
	internal class LogEntryData
	{
		[DataMember(Name = "id")]
		public int ID { get; set; }

		[DataMember(Name = "event_type")]
		public string EventType { get; set; }

		[DataMember(Name = "timestamp")]
		public string Timestamp { get; set; }

		[DataMember(Name = "user_uuid")]
		public string SubjectUID { get; set; }

		[DataMember(Name = "info")]
		public string Info { get; set; }

		[DataMember(Name = "additional_data")]
		public string AdditionalData { get; set; }

		/// <summary>
		/// Nullable, so a missing ta_key stays null instead of reading as 0.
		/// </summary>
		[DataMember(Name = "ta_key")]
		public int? TAKey { get; set; }

		[DataMember(Name = "matched_faceimage_data")]
		public string MatchedFaceImage { get; set; }
	}
}
