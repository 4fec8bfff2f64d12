/*
 * Carries device control fields as a data contract, mapping each property to a snake_case key such
 * as recog_start or wav_path.
 */
using System.Runtime.Serialization;

namespace AlraTo.Client.Packets
{
    [DataContract]
    internal class ControlData
    {
        [DataMember(Name = "result")]
        public bool Result { get; set; }

        [DataMember(Name = "recog_start")]
        public bool RecogStart { get; set; }

        [DataMember(Name = "wav_path")]
        public string WavPath { get; set; }

        [DataMember(Name = "uuid")]
        public string UUID { get; set; }

        [DataMember(Name = "last_name")]
        public string LastName { get; set; }

        [DataMember(Name = "card")]
        public string Card { get; set; }

        /// <summary>
        /// Wiegand facility and code are integers while WiegandCustom is text; there is no Wiegand
        /// site key in this packet.
        /// </summary>
        [DataMember(Name = "wiegand_facility")]
        public int WiegandFacility { get; set; }

        [DataMember(Name = "wiegand_code")]
        public int WiegandCode { get; set; }

        [DataMember(Name = "wiegand_custom")]
        public string WiegandCustom { get; set; }

        /// <summary>
        /// These three settings are integers rather than booleans, so whatever int the peer sends
        /// is kept as is.
        /// </summary>
        [DataMember(Name = "touch_enable_start")]
        public int TouchEnableStart { get; set; }

        [DataMember(Name = "camera_init_position")]
        public int CameraInitPosition { get; set; }

        [DataMember(Name = "launcher_show")]
        public int LauncherShow { get; set; }
    }
}
