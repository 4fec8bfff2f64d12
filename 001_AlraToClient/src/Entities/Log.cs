using System;
using System.Drawing;

namespace AlraTo.Client.Entities
{
    /// <summary>
    /// One entry of the terminal's event log.
    /// </summary>
    public class Log
    {
        public int LogUID { get; set; }
        public String EventType { get; set; }
        public DateTime Timestamp { get; set; }
        public String SubjectUID { get; set; }
        public String Info { get; set; }
        public String AdditionalData { get; set; }
        /// <summary>
        /// The T&amp;A value of the function key pressed with the clocking (launcher.auth.takey.fN:
        /// 0 in, 1 out...); null when no key came.
        /// </summary>
        public int? TAKey { get; set; }
        public Image MatchedFaceImage { get; set; }
    }
}
