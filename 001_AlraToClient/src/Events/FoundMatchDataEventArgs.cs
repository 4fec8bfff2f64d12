/*
 * Internal carrier for one match result: encounter identifiers, timestamp and log id, both eye
 * captures, an iris template and five face captures. Its fields are the same as those of
 * MatchDataEventArgs, but it is not public and does not derive from ClientInfo. Each capture holds
 * both an Image and its raw BMP bytes.
 */
using AlraTo.Client.Entities;
using AlraTo.Client.Packets;
using System;
using System.Drawing;

namespace AlraTo.Client.Events
{
    class FoundMatchDataEventArgs
    {
        public bool Completed { get; set; }
        public string EncounterId { get; set; }
        public DateTime Timestamp { get; set; }
        public string SerialNumber { get; set; }
        public string UUID { get; set; }
        public int LogId { get; set; }

        /// <summary>
        /// Eye captures keep 8-bit BMP bytes plus image quality metrics instead of face features.
        /// </summary>
        public Image LeftEye { get; set; }
        public byte[] LeftEye8bitBmpByteArray { get; set; }
        public ImageQualityMetrics LeftEyeImageQualityMetrics { get; set; }

        public Image RightEye { get; set; }
        public byte[] RightEye8bitBmpByteArray { get; set; }
        public ImageQualityMetrics RightEyeImageQualityMetrics { get; set; }

        public IrisTemplate IrisTemplate { get; set; }

        /// <summary>
        /// The Off face captures carry 24-bit BMP bytes and the On ones carry 8-bit bytes. This
        /// matches BiometricOperations, which writes Off captures with SaveBMP24ImageToDevice and
        /// On captures with SaveBMP8ImageToDevice.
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
