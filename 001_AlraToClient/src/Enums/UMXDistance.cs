/*
 * Gives enrollment distance bands as integer values: green runs from 450 down to 350 and blue from
 * 650 down to 500.
 */
namespace AlraTo.Client.Enums
{
    /// <summary>
    /// Synchronize to UMXCamSDK.dll: UMX_DISTANCE_IMAGES.
    /// </summary>
    public enum UMXDistance
    {
        CAMERA_ENROLL_GREEN = 450,
        CAMERA_ENROLL_GREEN_MAX = 450,
        CAMERA_ENROLL_GREEN_2 = 420,
        CAMERA_ENROLL_GREEN_3 = 380,
        CAMERA_ENROLL_GREEN_MIN = 350,
        CAMERA_ENROLL_BLUE = 650,
        CAMERA_ENROLL_BLUE_MAX = 650,
        CAMERA_ENROLL_BLUE_2 = 600,
        CAMERA_ENROLL_BLUE_3 = 550,
        CAMERA_ENROLL_BLUE_4 = 500,
        CAMERA_ENROLL_BLUE_MIN = 500,
        /// <summary>
        /// RED shares 350 with CAMERA_ENROLL_GREEN_MIN, so the two compare equal and ToString may
        /// return either name.
        /// </summary>
        CAMERA_ENROLL_RED = 350,
        CAMERA_ENROLL_NONE = 0
    }
}
