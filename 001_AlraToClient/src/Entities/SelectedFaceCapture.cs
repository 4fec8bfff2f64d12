/*
 * Pairs an Off face image with its 24-bit BMP bytes, alongside an On face image.
 */
using System.Drawing;

namespace AlraTo.Client.Entities
{
    public class SelectedFaceCapture
    {
        public Image FaceOff { get; set; }
        public byte[] FaceOff24bitBmpByteArray { get; set; }
        public Image FaceOn { get; set; }
    }
}
