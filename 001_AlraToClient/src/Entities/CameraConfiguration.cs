/*
 * Holds one camera's settings as received, and GetCameraMode turns the free-text Mode into the
 * CameraMode enum.
 */
using System;
using AlraTo.Client.Enums;

namespace AlraTo.Client.Entities
{
    public class CameraConfiguration
    {
        public int ID;
        public String SerialNumber;
        public String Mode;
        public Boolean AudioEnabled;
        public Boolean Success;
        public String Status;

        /// <summary>
        /// The match is exact and case-sensitive on "Enrol" or "Recog". A null Mode, any other
        /// spelling or an unknown value all map to Slave.
        /// </summary>
        public CameraMode GetCameraMode()
        {
            if (this.Mode == "Enrol")
            {
                return CameraMode.Enrol;
            }
            else if (this.Mode == "Recog")
            {
                return CameraMode.Recog;
            }
            else
            {
                return CameraMode.Slave;
            }
        }
    }
}
