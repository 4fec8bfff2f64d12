/*
 * Property bag for the result of one capture: a completion flag, identifiers, per-eye iris data,
 * five face captures, and error and matching details. Each eye repeats the same four slots: image,
 * 8-bit BMP bytes, quality metrics and duplicate UUID. Each face capture repeats five: image, BMP
 * bytes, FaceFeatureInfo, EnrolFaceFeature and duplicate UUID. The class fills nothing itself, so
 * any slot the producer did not set stays null or zero.
 */
using System;
using System.Drawing;

namespace AlraTo.Client.Entities
{
    public class CaptureCompleted
    {
        public Boolean Completed { get; set; }
        public String EncounterId { get; set; }
        public DateTime Timestamp { get; set; }
        public String SerialNumber { get; set; }
        /// <summary>
        /// Image members hold System.Drawing images, which are disposable, and this class never
        /// disposes them.
        /// </summary>
        public Image LeftEye { get; set; }
        public byte[] LeftEye8bitBmpByteArray { get; set; }
        public ImageQualityMetrics LeftEyeImageQualityMetrics { get; set; }
        public string LeftEyeDuplicateUUID { get; set; }
        public Image RightEye { get; set; }
        public byte[] RightEye8bitBmpByteArray { get; set; }
        public ImageQualityMetrics RightEyeImageQualityMetrics { get; set; }
        public string RightEyeDuplicateUUID { get; set; }
        public EnrolTemplate EnrolTemplate { get; set; }
        /// <summary>
        /// The Off captures keep 24-bit BMP bytes, while FarOn and NearOn keep 8-bit ones, so
        /// readers of these arrays must not assume a single pixel format.
        /// </summary>
        public Image IrisOffFace { get; set; }
        public byte[] IrisOffFace24bitBmpByteArray { get; set; }
        public FaceFeatureInfo IrisOffFaceFeatureInfo { get; set; }
        public EnrolFaceFeature EnrolIrisOffFaceFeature { get; set; }
        public string IrisOffFaceDuplicateUUID { get; set; }
        public Image FarOffFace { get; set; }
        public byte[] FarOffFace24bitBmpByteArray { get; set; }
        public FaceFeatureInfo FarOffFaceFeatureInfo { get; set; }
        public EnrolFaceFeature EnrolFarOffFaceFeature { get; set; }
        public string FarOffFaceDuplicateUUID { get; set; }
        public Image FarOnFace { get; set; }
        public byte[] FarOnFace8bitBmpByteArray { get; set; }
        public FaceFeatureInfo FarOnFaceFeatureInfo { get; set; }
        public EnrolFaceFeature EnrolFarOnFaceFeature { get; set; }
        public string FarOnFaceDuplicateUUID { get; set; }
        public Image NearOffFace { get; set; }
        public byte[] NearOffFace24bitBmpByteArray { get; set; }
        public FaceFeatureInfo NearOffFaceFeatureInfo { get; set; }
        public EnrolFaceFeature EnrolNearOffFaceFeature { get; set; }
        public string NearOffFaceDuplicateUUID { get; set; }
        public Image NearOnFace { get; set; }
        public byte[] NearOnFace8bitBmpByteArray { get; set; } 
        public FaceFeatureInfo NearOnFaceFeatureInfo { get; set; }
        public EnrolFaceFeature EnrolNearOnFaceFeature { get; set; }
        public string NearOnFaceDuplicateUUID { get; set; }
        public string ErrorMessage { get; set; }
        public int RecordVersion { get; set; }
        public string ServerMatchingKey { get; set; }
    }
}
