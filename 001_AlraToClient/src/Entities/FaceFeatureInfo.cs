/*
 * Measurements that come with one face feature: eye width and x positions, feature size, frontal
 * and overall scores, roll and LED state. CaptureCompleted keeps one of these for each face
 * capture.
 */
namespace AlraTo.Client.Entities
{
    public class FaceFeatureInfo
    {
        /// <summary>
        /// Each argument is copied into its matching property with no range checks. FeatureSize is
        /// a long, so moving it into Face.FaceFeatureSize, an int, needs an explicit cast.
        /// </summary>
        public FaceFeatureInfo(int eyeWidth, long featureSize, float frontalFaceScore,
                                int leftEyeX, int rightEyeX, float roll, float score,
                                int ledState)
        {
            this.EyeWidth = eyeWidth;
            this.FeatureSize = featureSize;
            this.FrontalFaceScore = frontalFaceScore;
            this.LeftEyeX = leftEyeX;
            this.RightEyeX = rightEyeX;
            this.Roll = roll;
            this.Score = score;
            this.LEDState = ledState;
        }
        public int EyeWidth { get; set; }
        public long FeatureSize { get; set; }
        public float FrontalFaceScore { get; set; }
        public int LeftEyeX { get; set; }
        public int RightEyeX { get; set; }
        public float Roll { get; set; }
        public float Score { get; set; }
        public int LEDState { get; set; }
    }
}
