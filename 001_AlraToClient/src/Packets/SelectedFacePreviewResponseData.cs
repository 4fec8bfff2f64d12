using System.Runtime.Serialization;

namespace AlraTo.Client.Packets
{
    /// <summary>
    /// The selected face preview: the face image with and without the LED, base64 BMP.
    /// </summary>
    [DataContract]
    internal class SelectedFacePreviewResponseData
    {
        [DataMember(Name = "face_off")]
        public string FaceOff { get; set; }

        [DataMember(Name = "face_on")]
        public string FaceOn { get; set; }
    }
}
