/*
 * Numbers camera prompt messages from 0, so a default-initialized value equals UMXCAM_MESSAGE_NONE
 * and reads as no message.
 */
namespace AlraTo.Client.Enums
{
    /// <summary>
    /// Synchronize to UMXCamSDK.dll: UMX_CAMERA_MESSAGE_EVENT.
    /// </summary>
    public enum UMXMessage
    {
        UMXCAM_MESSAGE_NONE,
        UMXCAM_MESSAGE_MOVE_DOWN,
        UMXCAM_MESSAGE_MOVE_UP,
        UMXCAM_MESSAGE_OPEN_EYES_WIDE,
        UMXCAM_MESSAGE_TAKE_OFF_GLASSES
    }
}
