/*
 * One preview update: optional eye and face images, integer geometry for both eyes (iris and eye
 * centres, iris radii, distances, boundaries), and an average distance.
 */
using System;
using System.Drawing;

namespace AlraTo.Client.Entities
{
    public class Preview
    {
        /// <summary>
        /// DataType is free text and Message is an integer code. Neither has its allowed values
        /// defined in this class.
        /// </summary>
        public String DataType { get; set; }
        public Image LeftEye { get; set; }
        public Image RightEye { get; set; }
        public Image FaceImage { get; set; }
        public int AvgDistance { get; set; }
        public int LeftBoundary { get; set; }
        public int RightBoundary { get; set; }
        public int LeftIrisCenterX { get; set; }
        public int RightIrisCenterX { get; set; }
        public int LeftIrisCenterY { get; set; }
        public int RightIrisCenterY { get; set; }
        public int LeftEyeCenterX { get; set; }
        public int RightEyeCenterX { get; set; }
        public int LeftEyeCenterY { get; set; }
        public int RightEyeCenterY { get; set; }
        public int LeftIrisRadius { get; set; }
        public int RightIrisRadius { get; set; }
        public int LeftDistance { get; set; }
        public int RightDistance { get; set; }
        public int Message { get; set; }
        public Boolean SwitchFlag { get; set; }
    }
}
