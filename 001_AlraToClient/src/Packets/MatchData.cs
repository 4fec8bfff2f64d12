/*
 * Maps one match message between JSON keys and typed properties for DataContract serialization,
 * with no logic of its own. It has five header fields, then a left-eye and a right-eye group of
 * five fields each, then five face groups of ten fields each. All five face groups use the same
 * ten key suffixes under a different prefix. Text payloads are kept as strings and never decoded
 * here. When a key is absent on deserialization, its property keeps the type default: null, 0 or
 * false.
 */
using System.Runtime.Serialization;
using System.ServiceModel.Web;

namespace AlraTo.Client.Packets
{
    /// <summary>
    /// DataContract makes serialization opt-in: only members marked DataMember are written or read,
    /// so a new property without the attribute is silently skipped.
    /// </summary>
    [DataContract]
    internal class MatchData
    {
        /// <summary>
        /// Each Name is the exact wire key. Renaming a C# property is harmless, but editing a Name
        /// string breaks matching with the peer that produces or reads these keys.
        /// </summary>
        [DataMember(Name = "encounter_id")]
        public string EncounterId { get; set; }
        /// <summary>
        /// Kept as a raw string rather than DateTime, so no parsing or format check happens here;
        /// the DateTime in the event args has to be built from it separately.
        /// </summary>
        [DataMember(Name = "timestamp")]
        public string Timestamp { get; set; }
        [DataMember(Name = "serial_number")]
        public string SerialNumber { get; set; }
        [DataMember(Name = "uuid")]
        public string UUID { get; set; }
        /// <summary>
        /// Declared int, so a fractional or out-of-range number under this key makes
        /// deserialization fail instead of being truncated.
        /// </summary>
        [DataMember(Name = "log_id")]
        public int LogId { get; set; }

        /// <summary>
        /// Left-eye group: a string payload, two double measures, a bool flag and a string
        /// template. The right-eye group repeats it key for key with a "right_" prefix.
        /// </summary>
        [DataMember(Name = "left_eye")]
        public string LeftEye { get; set; }
        [DataMember(Name = "left_eye_usable_iris_area")]
        public double LeftEyeUsableIrisArea { get; set; }
        [DataMember(Name = "left_eye_quality_score")]
        public double LeftEyeQualityScore { get; set; }
        /// <summary>
        /// A missing key reads as false, which cannot be told apart from an explicit false.
        /// </summary>
        [DataMember(Name = "left_eye_quality_ok")]
        public bool LeftEyeQualityOk { get; set; }
        [DataMember(Name = "left_eye_iris_template")]
        public string LeftEyeIrisTemplate { get; set; }

        /// <summary>
        /// Mirrors the left-eye group exactly; keep the two in step when adding fields.
        /// </summary>
        [DataMember(Name = "right_eye")]
        public string RightEye { get; set; }
        [DataMember(Name = "right_eye_usable_iris_area")]
        public double RightEyeUsableIrisArea { get; set; }
        [DataMember(Name = "right_eye_quality_score")]
        public double RightEyeQualityScore { get; set; }
        [DataMember(Name = "right_eye_quality_ok")]
        public bool RightEyeQualityOk { get; set; }
        [DataMember(Name = "right_eye_iris_template")]
        public string RightEyeIrisTemplate { get; set; }

        /// <summary>
        /// First of five ten-field face groups. In each group the "frontal_score" key maps to a
        /// property named FrontalFaceScore, so property and key names differ there.
        /// </summary>
        [DataMember(Name = "iris_off_face")]
        public string IrisOffFace { get; set; }
        [DataMember(Name = "iris_off_face_eye_width")]
        public int IrisOffFaceEyeWidth { get; set; }
        /// <summary>
        /// Feature size is long while the other integer measures in the group are int, so large
        /// values fit here but would overflow the eye-x or width fields.
        /// </summary>
        [DataMember(Name = "iris_off_face_feature_size")]
        public long IrisOffFaceFeatureSize { get; set; }
        [DataMember(Name = "iris_off_face_frontal_score")]
        public float IrisOffFaceFrontalFaceScore { get; set; }
        [DataMember(Name = "iris_off_face_left_eye_x")]
        public int IrisOffFaceLeftEyeX { get; set; }
        [DataMember(Name = "iris_off_face_right_eye_x")]
        public int IrisOffFaceRightEyeX { get; set; }
        [DataMember(Name = "iris_off_face_roll")]
        public float IrisOffFaceRoll { get; set; }
        [DataMember(Name = "iris_off_face_score")]
        public float IrisOffFaceScore { get; set; }
        /// <summary>
        /// The "LED" part of this key is uppercase, unlike every other key. Key matching is
        /// case-sensitive, so it must stay exactly as written in all five groups.
        /// </summary>
        [DataMember(Name = "iris_off_face_LED_state")]
        public int IrisOffFaceLEDState { get; set; }
        [DataMember(Name = "iris_off_face_feature")]
        public string IrisOffFaceFeature { get; set; }

        /// <summary>
        /// Same ten-field layout as the iris_off_face group, with the "far_off_face" prefix.
        /// </summary>
        [DataMember(Name = "far_off_face")]
        public string FarOffFace { get; set; }
        [DataMember(Name = "far_off_face_eye_width")]
        public int FarOffFaceEyeWidth { get; set; }
        [DataMember(Name = "far_off_face_feature_size")]
        public long FarOffFaceFeatureSize { get; set; }
        [DataMember(Name = "far_off_face_frontal_score")]
        public float FarOffFaceFrontalFaceScore { get; set; }
        [DataMember(Name = "far_off_face_left_eye_x")]
        public int FarOffFaceLeftEyeX { get; set; }
        [DataMember(Name = "far_off_face_right_eye_x")]
        public int FarOffFaceRightEyeX { get; set; }
        [DataMember(Name = "far_off_face_roll")]
        public float FarOffFaceRoll { get; set; }
        [DataMember(Name = "far_off_face_score")]
        public float FarOffFaceScore { get; set; }
        [DataMember(Name = "far_off_face_LED_state")]
        public int FarOffFaceLEDState { get; set; }
        [DataMember(Name = "far_off_face_feature")]
        public string FarOffFaceFeature { get; set; }

        /// <summary>
        /// Same ten-field layout with the "far_on_face" prefix.
        /// </summary>
        [DataMember(Name = "far_on_face")]
        public string FarOnFace { get; set; }
        [DataMember(Name = "far_on_face_eye_width")]
        public int FarOnFaceEyeWidth { get; set; }
        [DataMember(Name = "far_on_face_feature_size")]
        public long FarOnFaceFeatureSize { get; set; }
        [DataMember(Name = "far_on_face_frontal_score")]
        public float FarOnFaceFrontalFaceScore { get; set; }
        [DataMember(Name = "far_on_face_left_eye_x")]
        public int FarOnFaceLeftEyeX { get; set; }
        [DataMember(Name = "far_on_face_right_eye_x")]
        public int FarOnFaceRightEyeX { get; set; }
        [DataMember(Name = "far_on_face_roll")]
        public float FarOnFaceRoll { get; set; }
        [DataMember(Name = "far_on_face_score")]
        public float FarOnFaceScore { get; set; }
        [DataMember(Name = "far_on_face_LED_state")]
        public int FarOnFaceLEDState { get; set; }
        [DataMember(Name = "far_on_face_feature")]
        public string FarOnFaceFeature { get; set; }

        /// <summary>
        /// Same ten-field layout with the "near_off_face" prefix.
        /// </summary>
        [DataMember(Name = "near_off_face")]
        public string NearOffFace { get; set; }
        [DataMember(Name = "near_off_face_eye_width")]
        public int NearOffFaceEyeWidth { get; set; }
        [DataMember(Name = "near_off_face_feature_size")]
        public long NearOffFaceFeatureSize { get; set; }
        [DataMember(Name = "near_off_face_frontal_score")]
        public float NearOffFaceFrontalFaceScore { get; set; }
        [DataMember(Name = "near_off_face_left_eye_x")]
        public int NearOffFaceLeftEyeX { get; set; }
        [DataMember(Name = "near_off_face_right_eye_x")]
        public int NearOffFaceRightEyeX { get; set; }
        [DataMember(Name = "near_off_face_roll")]
        public float NearOffFaceRoll { get; set; }
        [DataMember(Name = "near_off_face_score")]
        public float NearOffFaceScore { get; set; }
        [DataMember(Name = "near_off_face_LED_state")]
        public int NearOffFaceLEDState { get; set; }
        [DataMember(Name = "near_off_face_feature")]
        public string NearOffFaceFeature { get; set; }

        /// <summary>
        /// Same ten-field layout with the "near_on_face" prefix, the last group in the contract.
        /// </summary>
        [DataMember(Name = "near_on_face")]
        public string NearOnFace { get; set; }
        [DataMember(Name = "near_on_face_eye_width")]
        public int NearOnFaceEyeWidth { get; set; }
        [DataMember(Name = "near_on_face_feature_size")]
        public long NearOnFaceFeatureSize { get; set; }
        [DataMember(Name = "near_on_face_frontal_score")]
        public float NearOnFaceFrontalFaceScore { get; set; }
        [DataMember(Name = "near_on_face_left_eye_x")]
        public int NearOnFaceLeftEyeX { get; set; }
        [DataMember(Name = "near_on_face_right_eye_x")]
        public int NearOnFaceRightEyeX { get; set; }
        [DataMember(Name = "near_on_face_roll")]
        public float NearOnFaceRoll { get; set; }
        [DataMember(Name = "near_on_face_score")]
        public float NearOnFaceScore { get; set; }
        [DataMember(Name = "near_on_face_LED_state")]
        public int NearOnFaceLEDState { get; set; }
        [DataMember(Name = "near_on_face_feature")]
        public string NearOnFaceFeature { get; set; }
    }
}
