/*
 * One subject record as JSON: user UUID and record version, names, a match_until text, Wiegand
 * facility, site and code as ints plus a custom string, one template per eye and an access flag.
 */
using System.Runtime.Serialization;

namespace AlraTo.Client.Packets
{
	[DataContract]
	internal class SubjectData
	{
		[DataMember(Name = "user_uuid")]
		public string UserUUID { get; set; }

		[DataMember(Name = "record_version")]
		public int RecordVersion { get; set; }

		[DataMember(Name = "first_name")]
		public string FirstName { get; set; }

		[DataMember(Name = "last_name")]
		public string LastName { get; set; }

		[DataMember(Name = "match_until")]
		public string MatchUntil { get; set; }

		/// <summary>
		/// The Wiegand ints read as 0 when their keys are absent, which looks the same as an
		/// explicit 0.
		/// </summary>
		[DataMember(Name = "wiegand_facility")]
		public int WiegandFacility { get; set; }

		[DataMember(Name = "wiegand_site")]
		public int WiegandSite { get; set; }

		[DataMember(Name = "wiegand_code")]
		public int WiegandCode { get; set; }

		[DataMember(Name = "wiegand_custom")]
		public string WiegandCustom { get; set; }

		[DataMember(Name = "left_eye_template")]
		public string LeftEyeTemplate { get; set; }

		[DataMember(Name = "right_eye_template")]
		public string RightEyeTemplate { get; set; }

		/// <summary>
		/// A missing access_allowed key deserializes as false.
		/// </summary>
		[DataMember(Name= "access_allowed")]
		public bool AccessAllowed { get; set; }

	}
}
