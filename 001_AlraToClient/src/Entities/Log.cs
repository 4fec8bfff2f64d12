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
        public Image MatchedFaceImage { get; set; }
    }
}
