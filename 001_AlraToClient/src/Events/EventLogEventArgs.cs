using System;
using System.Drawing;
using AlraTo.Client.Enums;

namespace AlraTo.Client.Events
{
    /// <summary>
    /// An access (recognition) entry of the terminal log, with the matched image when there is one.
    /// </summary>
    public class AccessEventLogEventArgs : ClientInfo
    {
        public LogEventType Type { get; set; }
        public DateTime Timestamp { get; set; }
        public String Info { get; set; }
        public String SubjectUID { get; set; }
        public String ResultInfo { get; set; }
        public Image Image { get; set; }
        public AccessEventResult Result { get; set; }
    }

    /// <summary>
    /// A device entry of the terminal log (general, status, tamper...).
    /// </summary>
    public class DeviceEventLogEventArgs : ClientInfo
    {
        public LogEventType Type { get; set; }
        public DateTime Timestamp { get; set; }
        public String Info { get; set; }
        public String SubjectUID { get; set; }
        public String ResultInfo { get; set; }
        public DeviceEventResult Result { get; set; }
    }

    public class DeviceStatusEventArgs : ClientInfo
    {
        public String Status { get; set; }
    }

    /// <summary>
    /// Raised when the heartbeat stops reaching the terminal or the lock is lost.
    /// </summary>
    public class DisconnectedEventArgs : ClientInfo
    {
        public String Reason { get; set; }
    }

    /// <summary>
    /// Data the terminal pushes to the server-push listener after a capture.
    /// </summary>
    public class PushCaptureDataEventArgs : ClientInfo
    {
        public String Mac { get; set; }
        public int OperationMode { get; set; }
        public int IdentifyKind { get; set; }
        public byte[] LeftFeature { get; set; }
        public byte[] RightFeature { get; set; }
        public Image FaceImage { get; set; }
    }

    /// <summary>
    /// One result of the in-process matcher.
    /// </summary>
    public class MatchResult
    {
        public long SeqNo { get; set; }
        public int WhichEye { get; set; }
        public String UUID { get; set; }
        public float Score { get; set; }
        public String Echo { get; set; }
    }
}
