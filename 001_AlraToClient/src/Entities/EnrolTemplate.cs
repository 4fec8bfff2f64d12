/*
 * Holds a left and a right eye template as byte arrays and converts each side to and from base64
 * on its own, so one eye may be present without the other.
 */
using System;

namespace AlraTo.Client.Entities
{
    public class EnrolTemplate
    {
        /// <summary>
        /// A null or empty string leaves that side null. Both strings are decoded before either
        /// property is set, so malformed base64 on either side throws FormatException and leaves
        /// both unset.
        /// </summary>
        public EnrolTemplate(String leftEyeTemplateAsBase64, String rightEyeTemplateAsBase64)
        {
            byte[] LeftEyeTemplateBuffer = null;
            if (leftEyeTemplateAsBase64 != null && leftEyeTemplateAsBase64.Length > 0)
            {
                LeftEyeTemplateBuffer = Convert.FromBase64String(leftEyeTemplateAsBase64);
            }

            byte[] RightEyeTemplateBuffer = null;
            if (rightEyeTemplateAsBase64 != null && rightEyeTemplateAsBase64.Length > 0)
            {
                RightEyeTemplateBuffer = Convert.FromBase64String(rightEyeTemplateAsBase64);
            }

            this.LeftEyeTemplate = LeftEyeTemplateBuffer;
            this.RightEyeTemplate = RightEyeTemplateBuffer;
        }

        public EnrolTemplate(byte[] leftEyeTemplate, byte[] rightEyeTemplate)
        {
            this.LeftEyeTemplate = leftEyeTemplate;
            this.RightEyeTemplate = rightEyeTemplate;
        }

        public byte[] LeftEyeTemplate { get; set; }
        public byte[] RightEyeTemplate { get; set; }

        /// <summary>
        /// Convert.ToBase64String throws ArgumentNullException when this side is null, for example
        /// after the object was built from an empty string.
        /// </summary>
        public String LeftEyeTemplateAsBase64
        {
            get { return Convert.ToBase64String(LeftEyeTemplate); }
        }

        public String RightEyeTemplateAsBase64
        {
            get { return Convert.ToBase64String(RightEyeTemplate); }
        }
    }
}
