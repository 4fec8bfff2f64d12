/*
 * Event arguments pairing a capture result with its source terminal; CaptureData starts non-null.
 */
using AlraTo.Client.Entities;

namespace AlraTo.Client.Events
{
    public class CaptureCompletedEventArgs : ClientInfo
    {
        public CaptureCompletedEventArgs()
        {
            CaptureData = new CaptureCompleted();
        }

        public CaptureCompleted CaptureData { get; set; }
    }
}
