/*
 * Wraps face feature bytes, built either from raw bytes or from base64 text.
 */
using System;

namespace AlraTo.Client.Entities
{
    public class EnrolFaceFeature
    {
        /// <summary>
        /// Null or empty text leaves FaceFeature null, and malformed base64 makes Convert throw
        /// FormatException.
        /// </summary>
        public EnrolFaceFeature(String faceFeatureAsBase64)
        {
            if (faceFeatureAsBase64 != null && faceFeatureAsBase64.Length > 0)
            {
                this.FaceFeature = Convert.FromBase64String(faceFeatureAsBase64);
            }
        }

        public EnrolFaceFeature(byte[] faceFeature)
        {
            this.FaceFeature = faceFeature;
        }

        public byte[] FaceFeature { get; set; }
    }
}
