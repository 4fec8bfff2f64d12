/*
 * Public event payload for one match result, built on ClientInfo. It carries encounter
 * identifiers, timestamp, log id, both eye captures, the iris template and five face captures.
 * Every capture is stored twice, once as an Image and once as raw BMP bytes, and each face capture
 * also has a feature info and a feature.
 */
using AlraTo.Client.Entities;
using System;
using System.Drawing;

namespace AlraTo.Client.Events
{
    public class MatchDataEventArgs : ClientInfo
    {
        public bool Completed { get; set; }
        public string EncounterId { get; set; }
        public DateTime Timestamp { get; set; }
        public string SerialNumber { get; set; }
        public string UUID { get; set; }
        public int LogId { get; set; }

        /// <summary>
        /// Each eye pairs its image and 8-bit BMP bytes with quality metrics rather than face
        /// features.
        /// </summary>
        public Image LeftEye { get; set; }
        public byte[] LeftEye8bitBmpByteArray { get; set; }
        public ImageQualityMetrics LeftEyeImageQualityMetrics { get; set; }

        public Image RightEye { get; set; }
        public byte[] RightEye8bitBmpByteArray { get; set; }
        public ImageQualityMetrics RightEyeImageQualityMetrics { get; set; }

        public IrisTemplate IrisTemplate { get; set; }

        /// <summary>
        /// The bit depth of the byte array follows the capture: the Off faces hold 24-bit BMP data
        /// and the On faces below hold 8-bit data.
        /// </summary>
        public Image IrisOffFace { get; set; }
        public byte[] IrisOffFace24bitBmpByteArray { get; set; }
        public FaceFeatureInfo IrisOffFaceFeatureInfo { get; set; }
        public FaceFeature IrisOffFaceFeature { get; set; }

        public Image FarOffFace { get; set; }
        public byte[] FarOffFace24bitBmpByteArray { get; set; }
        public FaceFeatureInfo FarOffFaceFeatureInfo { get; set; }
        public FaceFeature FarOffFaceFeature { get; set; }

        public Image FarOnFace { get; set; }
        public byte[] FarOnFace8bitBmpByteArray { get; set; }
        public FaceFeatureInfo FarOnFaceFeatureInfo { get; set; }
        public FaceFeature FarOnFaceFeature { get; set; }

        public Image NearOffFace { get; set; }
        public byte[] NearOffFace24bitBmpByteArray { get; set; }
        public FaceFeatureInfo NearOffFaceFeatureInfo { get; set; }
        public FaceFeature NearOffFaceFeature { get; set; }

        public Image NearOnFace { get; set; }
        public byte[] NearOnFace8bitBmpByteArray { get; set; }
        public FaceFeatureInfo NearOnFaceFeatureInfo { get; set; }
        public FaceFeature NearOnFaceFeature { get; set; }
    }
}
