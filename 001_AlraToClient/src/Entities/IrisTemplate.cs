/*
 * Left and right iris template bytes, kept by reference as passed. Unlike EnrolTemplate, it offers
 * no base64 conversion.
 */
namespace AlraTo.Client.Entities
{
    public class IrisTemplate
    {
        public IrisTemplate(byte[] leftEyeTemplate, byte[] rightEyeTemplate)
        {
            this.LeftEyeTemplate = leftEyeTemplate;
            this.RightEyeTemplate = rightEyeTemplate;
        }

        public byte[] LeftEyeTemplate { get; set; }
        public byte[] RightEyeTemplate { get; set; }
    }
}
