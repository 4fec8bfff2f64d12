/*
 * Plain data holder with six settable properties and no logic; unlike MatchLogEventArgs it has no
 * base class or image, but adds ResultInfo.
 */
using System;

namespace AlraTo.Client.Events
{
    internal class FoundMatchLogEventArgs
    {
        public MatchType Type { get; set; }
        public string SubjectUID { get; set; }
        public string Info { get; set; }
        public DateTime Timestamp { get; set; }
        public string SerialNumber { get; set; }
        public string ResultInfo { get; set; }
    }
}
