/*
 * Maps one preview reply from JSON through DataContract names. It holds three string payloads,
 * fifteen integer positions, radii and distances, an integer message and a bool flag. Absent keys
 * leave their default values.
 */
using System.Runtime.Serialization;

namespace AlraTo.Client.Packets
{
    [DataContract]
    internal class PreviewResponseData
    {
        [DataMember(Name = "left_eye")]
        public string LeftEye { get; set; }
        [DataMember(Name = "right_eye")]
        public string RightEye { get; set; }
        [DataMember(Name = "face_image")]
        public string FaceImage { get; set; }
        /// <summary>
        /// Every measurement is int, so a JSON value with a fractional part under any of these keys
        /// fails deserialization.
        /// </summary>
        [DataMember(Name = "avg_distance")]
        public int AvgDistance { get; set; }
        [DataMember(Name = "left_boundary")]
        public int LeftBoundary { get; set; }
        [DataMember(Name = "right_boundary")]
        public int RightBoundary { get; set; }
        [DataMember(Name = "left_iris_center_x")]
        public int LeftIrisCenterX { get; set; }
        [DataMember(Name = "right_iris_center_x")]
        public int RightIrisCenterX { get; set; }
        [DataMember(Name = "left_iris_center_y")]
        public int LeftIrisCenterY { get; set; }
        [DataMember(Name = "right_iris_center_y")]
        public int RightIrisCenterY { get; set; }
        [DataMember(Name = "left_eye_center_x")]
        public int LeftEyeCenterX { get; set; }
        [DataMember(Name = "right_eye_center_x")]
        public int RightEyeCenterX { get; set; }
        [DataMember(Name = "left_eye_center_y")]
        public int LeftEyeCenterY { get; set; }
        [DataMember(Name = "right_eye_center_y")]
        public int RightEyeCenterY { get; set; }
        [DataMember(Name = "left_iris_radius")]
        public int LeftIrisRadius { get; set; }
        [DataMember(Name = "right_iris_radius")]
        public int RightIrisRadius { get; set; }
        [DataMember(Name = "left_distance")]
        public int LeftDistance { get; set; }
        [DataMember(Name = "right_distance")]
        public int RightDistance { get; set; }
        /// <summary>
        /// Although named message, the value is an int rather than text: a JSON string under this
        /// key fails to deserialize, and a missing key leaves 0.
        /// </summary>
        [DataMember(Name = "message")]
        public int Message { get; set; }
        /// <summary>
        /// If the key is missing the flag stays false, the same value as an explicit false.
        /// </summary>
        [DataMember(Name = "switch_flag")]
        public bool SwitchFlag { get; set; }
    }
}
