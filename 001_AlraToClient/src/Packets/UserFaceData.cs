/*
 * Plain face fields filled by UserOperations.ConvertFaceDatas, where FaceFeature holds the Base64
 * text of the raw feature bytes and FaceLEDState stays a string.
 */
using AlraTo.Client.Entities;

namespace AlraTo.Client.Packets
{
    class UserFaceData
    {
        public string SubID { get; set; }
        public string FaceLEDState { get; set; }
        public string FaceFeature { get; set; }
        public int FaceFeatureSize { get; set; }
        public int FaceScore { get; set; }
        public int FaceFrontalScore { get; set; }
        public int FaceEyeWidth { get; set; }
        public int FaceLeftEyeX { get; set; }
        public int FaceRightEyeX { get; set; }
        public int FaceRoll { get; set; }
    }
}
