/*
 * Data contract for one biometric capture record exchanged as JSON. Each property is bound to a
 * snake_case key by its DataMember Name, so the key, not the property name, fixes the wire format.
 * Encounter and device fields come first, then two eye groups with identical layouts. Five face
 * groups follow (iris_off_face, far_off_face, far_on_face, near_off_face, near_on_face), each
 * repeating the same eleven fields under its own prefix, and the record ends with an error text
 * and a record version. Keys absent from incoming JSON leave strings null, numbers 0 and flags
 * false.
 */
using System;
using System.Runtime.Serialization;

namespace AlraTo.Client.Packets
{
	[DataContract]
	internal class BiometricData
	{
		/// <summary>
		/// Identifies the record: encounter id, timestamp text and serial number, all kept as
		/// strings with no parsing here.
		/// </summary>
		[DataMember(Name = "encounter_id")]
		public string EncounterId { get; set; }

		[DataMember(Name = "timestamp")]
		public string Timestamp { get; set; }

		[DataMember(Name = "serial_number")]
		public string SerialNumber { get; set; }

		/// <summary>
		/// Left-eye group of six: capture string, usable iris area, quality score, quality-ok flag,
		/// enrolment template and duplicate UUID; the right-eye group below uses the same six
		/// suffixes.
		/// </summary>
		[DataMember(Name = "left_eye")]
		public string LeftEye { get; set; }

		/// <summary>
		/// Area and quality score are doubles, whereas the face-group scores and roll further down
		/// are single-precision.
		/// </summary>
		[DataMember(Name = "left_eye_usable_iris_area")]
		public double LeftEyeUsableIrisArea { get; set; }

		[DataMember(Name = "left_eye_quality_score")]
		public double LeftEyeQualityScore { get; set; }

		[DataMember(Name = "left_eye_quality_ok")]
		public bool LeftEyeQualityOk { get; set; }

		[DataMember(Name = "left_eye_enrol_template")]
		public string LeftEyeEnrolTemplate { get; set; }

		[DataMember(Name = "left_eye_duplicate_uuid")]
		public string LeftEyeDuplicateUUID { get; set; }

		[DataMember(Name = "right_eye")]
		public string RightEye { get; set; }

		[DataMember(Name = "right_eye_usable_iris_area")]
		public double RightEyeUsableIrisArea { get; set; }

		[DataMember(Name = "right_eye_quality_score")]
		public double RightEyeQualityScore { get; set; }

		[DataMember(Name = "right_eye_quality_ok")]
		public bool RightEyeQualityOk { get; set; }

		[DataMember(Name = "right_eye_enrol_template")]
		public string RightEyeEnrolTemplate { get; set; }

		[DataMember(Name = "right_eye_duplicate_uuid")]
		public string RightEyeDuplicateUUID { get; set; }

		/// <summary>
		/// Start of the iris_off_face group; its eleven keys (capture, eye_width, feature_size,
		/// frontal_score, left_eye_x, right_eye_x, roll, score, LED_state, feature, duplicate_uuid)
		/// repeat in each later face group.
		/// </summary>
		[DataMember(Name = "iris_off_face")]
		public string IrisOffFace { get; set; }

		[DataMember(Name = "iris_off_face_eye_width")]
		public int IrisOffFaceEyeWidth { get; set; }

		/// <summary>
		/// Feature size is 64-bit while eye width, eye positions and LED state are 32-bit ints.
		/// </summary>
		[DataMember(Name = "iris_off_face_feature_size")]
		public Int64 IrisOffFaceFeatureSize { get; set; }
		
		/// <summary>
		/// The key ends in frontal_score while the property says FrontalFaceScore; the JSON key is
		/// what is matched, in every face group.
		/// </summary>
		[DataMember(Name = "iris_off_face_frontal_score")]
		public Single IrisOffFaceFrontalFaceScore { get; set; }

		[DataMember(Name = "iris_off_face_left_eye_x")]
		public int IrisOffFaceLeftEyeX { get; set; }

		[DataMember(Name = "iris_off_face_right_eye_x")]
		public int IrisOffFaceRightEyeX { get; set; }

		[DataMember(Name = "iris_off_face_roll")]
		public Single IrisOffFaceRoll { get; set; }

		[DataMember(Name = "iris_off_face_score")]
		public Single IrisOffFaceScore { get; set; }

		[DataMember(Name = "iris_off_face_LED_state")]
		public int IrisOffFaceLEDState { get; set; }

		[DataMember(Name = "iris_off_face_feature")]
		public string IrisOffFaceFeature { get; set; }

		[DataMember(Name = "iris_off_face_duplicate_uuid")]
		public string IrisOffFaceDuplicateUUID { get; set; }

		/// <summary>
		/// Same eleven-field layout as iris_off_face, under the far_off_face prefix.
		/// </summary>
		[DataMember(Name = "far_off_face")]
		public string FarOffFace { get; set; }

		[DataMember(Name = "far_off_face_eye_width")]
		public int FarOffFaceEyeWidth { get; set; }

		[DataMember(Name = "far_off_face_feature_size")]
		public Int64 FarOffFaceFeatureSize { get; set; }

		[DataMember(Name = "far_off_face_frontal_score")]
		public Single FarOffFaceFrontalFaceScore { get; set; }

		[DataMember(Name = "far_off_face_left_eye_x")]
		public int FarOffFaceLeftEyeX { get; set; }

		[DataMember(Name = "far_off_face_right_eye_x")]
		public int FarOffFaceRightEyeX { get; set; }

		[DataMember(Name = "far_off_face_roll")]
		public Single FarOffFaceRoll { get; set; }

		[DataMember(Name = "far_off_face_score")]
		public Single FarOffFaceScore { get; set; }

		[DataMember(Name = "far_off_face_LED_state")]
		public int FarOffFaceLEDState { get; set; }

		[DataMember(Name = "far_off_face_feature")]
		public string FarOffFaceFeature { get; set; }

		[DataMember(Name = "far_off_face_duplicate_uuid")]
		public string FarOffFaceDuplicateUUID { get; set; }

		/// <summary>
		/// far_on_face, and the near_off_face and near_on_face groups below, repeat that layout
		/// again.
		/// </summary>
		[DataMember(Name = "far_on_face")]
		public string FarOnFace { get; set; }

		[DataMember(Name = "far_on_face_eye_width")]
		public int FarOnFaceEyeWidth { get; set; }

		[DataMember(Name = "far_on_face_feature_size")]
		public Int64 FarOnFaceFeatureSize { get; set; }

		[DataMember(Name = "far_on_face_frontal_score")]
		public Single FarOnFaceFrontalFaceScore { get; set; }

		[DataMember(Name = "far_on_face_left_eye_x")]
		public int FarOnFaceLeftEyeX { get; set; }

		[DataMember(Name = "far_on_face_right_eye_x")]
		public int FarOnFaceRightEyeX { get; set; }

		[DataMember(Name = "far_on_face_roll")]
		public Single FarOnFaceRoll { get; set; }

		[DataMember(Name = "far_on_face_score")]
		public Single FarOnFaceScore { get; set; }

		[DataMember(Name = "far_on_face_LED_state")]
		public int FarOnFaceLEDState { get; set; }

		[DataMember(Name = "far_on_face_feature")]
		public string FarOnFaceFeature { get; set; }

		[DataMember(Name = "far_on_face_duplicate_uuid")]
		public string FarOnFaceDuplicateUUID { get; set; }

		[DataMember(Name = "near_off_face")]
		public string NearOffFace { get; set; }

		[DataMember(Name = "near_off_face_eye_width")]
		public int NearOffFaceEyeWidth { get; set; }

		[DataMember(Name = "near_off_face_feature_size")]
		public Int64 NearOffFaceFeatureSize { get; set; }

		[DataMember(Name = "near_off_face_frontal_score")]
		public Single NearOffFaceFrontalFaceScore { get; set; }

		[DataMember(Name = "near_off_face_left_eye_x")]
		public int NearOffFaceLeftEyeX { get; set; }
		
		[DataMember(Name = "near_off_face_right_eye_x")]
		public int NearOffFaceRightEyeX { get; set; }

		[DataMember(Name = "near_off_face_roll")]
		public Single NearOffFaceRoll { get; set; }

		[DataMember(Name = "near_off_face_score")]
		public Single NearOffFaceScore { get; set; }

		[DataMember(Name = "near_off_face_LED_state")]
		public int NearOffFaceLEDState { get; set; }

		[DataMember(Name = "near_off_face_feature")]
		public string NearOffFaceFeature { get; set; }

		[DataMember(Name = "near_off_face_duplicate_uuid")]
		public string NearOffFaceDuplicateUUID { get; set; }

		[DataMember(Name = "near_on_face")]
		public string NearOnFace { get; set; }

		[DataMember(Name = "near_on_face_eye_width")]
		public int NearOnFaceEyeWidth { get; set; }

		[DataMember(Name = "near_on_face_feature_size")]
		public Int64 NearOnFaceFeatureSize { get; set; }

		[DataMember(Name = "near_on_face_frontal_score")]
		public Single NearOnFaceFrontalFaceScore { get; set; }

		[DataMember(Name = "near_on_face_left_eye_x")]
		public int NearOnFaceLeftEyeX { get; set; }

		[DataMember(Name = "near_on_face_right_eye_x")]
		public int NearOnFaceRightEyeX { get; set; }

		[DataMember(Name = "near_on_face_roll")]
		public Single NearOnFaceRoll { get; set; }

		[DataMember(Name = "near_on_face_score")]
		public Single NearOnFaceScore { get; set; }

		[DataMember(Name = "near_on_face_LED_state")]
		public int NearOnFaceLEDState { get; set; }

		[DataMember(Name = "near_on_face_feature")]
		public string NearOnFaceFeature { get; set; }

		[DataMember(Name = "near_on_face_duplicate_uuid")]
		public string NearOnFaceDuplicateUUID { get; set; }

		/// <summary>
		/// Error text carried alongside the capture data; null when the key is absent.
		/// </summary>
		[DataMember(Name = "error_message")]
		public string ErrorMessage { get; set; }

		/// <summary>
		/// Plain int version, 0 when absent; SubjectData uses the same record_version key.
		/// </summary>
		[DataMember(Name = "record_version")]
		public int RecordVersion { get; set; }
	}
}
