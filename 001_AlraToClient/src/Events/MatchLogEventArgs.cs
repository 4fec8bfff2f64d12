/*
 * Plain data holder extending ClientInfo, so it carries whatever ClientInfo defines plus five
 * match fields and a System.Drawing Image.
 */
using System;
using System.Drawing;
using AlraTo.Client.Entities;

namespace AlraTo.Client.Events
{
    public class MatchLogEventArgs : ClientInfo
    {
        public MatchType Type { get; set; }
        public string SubjectUID { get; set; }
        public string Info { get; set; }
        public DateTime Timestamp { get; set; }
        public string SerialNumber { get; set; }
        public Image Image { get; set; }
    }
}
