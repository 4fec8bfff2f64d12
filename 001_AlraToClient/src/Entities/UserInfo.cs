/*
 * UserInfo carries one user's access record: UUID, card, PIN, integer flags and codes, and a
 * message. FaceFeature, declared beside it, wraps a face feature byte array by reference.
 */
using System;

namespace AlraTo.Client.Entities
{
    public class UserInfo
    {
        public String UUID { get; set; }
        public String Card { get; set; }
        public String Pin { get; set; }
        /// <summary>
        /// Flags such as Admin and ByPassCard are ints rather than bools, and their allowed values
        /// are not defined here.
        /// </summary>
        public int Admin { get; set; }
        public int GroupIndex { get; set; }
        public int ByPassCard { get; set; }
        public int Indivisual { get; set; }
        public int ThreeOutStatus { get; set; }
        public int ThreeOutAccessAllowed { get; set; }
        public int JobCode { get; set; }
        public int TimeScheduleCode { get; set; }
        public int APBStatus { get; set; }
        public String Message { get; set; }
    }

    public class FaceFeature
    {
        public FaceFeature(byte[] faceFeature)
        {
            this.FaceFeatureByte = faceFeature;
        }

        public byte[] FaceFeatureByte { get; set; }
    }
}
