/*
 * One stored face entry for a user and sub-index. It combines the scalar fields of
 * FaceFeatureInfo, with an int FaceFeatureSize in place of the long, and the feature bytes.
 */
namespace AlraTo.Client.Entities
{
    public class Face
    {
        public string UserID { get; set; }
        public int SubId { get; set; }
        public int FaceEyeWidth { get; set; }
        public int FaceFeatureSize { get; set; }
        public float FaceFrontalScore { get; set; }
        public int FaceLeftEyeX { get; set; }
        public int FaceRightEyeX { get; set; }
        public float FaceRoll { get; set; }
        public float FaceScore { get; set; }
        public int FaceLEDState { get; set; }
        public EnrolFaceFeature EnrolFaceFeature { get; set; }
    }
}
