/*
 * Data contract for one face record tied to a user by user_uuid and sub_id. It carries the left
 * and right eye x positions and the eye width, the roll, frontal score and overall score, an LED
 * state, and the face feature as a string, with its size held separately as a long.
 */
using System.Runtime.Serialization;

namespace AlraTo.Client.Packets
{
	[DataContract]
	internal class FaceData
	{
		[DataMember(Name="user_uuid")]
		public string UserUUID { get; set; }

		[DataMember(Name="sub_id")]
		public int SubId { get; set; }

		[DataMember(Name="face_eye_width")]
		public int FaceEyeWidth { get; set; }

		[DataMember(Name="face_feature_size")]
		public long FaceFeatureSize { get; set; }

		[DataMember(Name="face_frontal_score")]
		public double FaceFrontalScore { get; set; }

		[DataMember(Name="face_left_eye_x")]
		public int FaceLeftEyeX { get; set; }

		[DataMember(Name="face_right_eye_x")]
		public int FaceRightEyeX { get; set; }

		[DataMember(Name="face_roll")]
		public double FaceRoll { get; set; }

		[DataMember(Name="face_score")]
		public double FaceScore { get; set; }

		[DataMember(Name="face_LED_state")]
		public int FaceLEDState { get; set; }

		[DataMember(Name="face_feature")]
		public string FaceFeature { get; set; }
	}
}
