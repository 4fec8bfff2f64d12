/*
 * Declares two value-type holders: one for iris template and image bytes, and one for a Face with
 * its image bytes.
 */
using System.Drawing.Imaging;
using AlraTo.Client;
using AlraTo.Client.Entities;

using tscore;

namespace CModule.Devices
{
    public struct CMIIris
    {
        public byte[] IrisTemplate;
        public byte[] IrisImage;

    }
    public struct CMIFace
    {
        public Face Face;
        public byte[] FaceImage;
    }
}
