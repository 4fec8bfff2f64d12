namespace AlraTo.Client.Enums
{
    /// <summary>
    /// Synchronize to UMXCamSDK.dll: UMX_SetEnrollMode().
    /// </summary>
    public enum CameraMode
    {
        /// <summary>
        /// Values follow declaration order from zero, so reordering breaks the UMX_SetEnrollMode
        /// mapping.
        /// </summary>
        Recog,
        Enrol,
        Slave,
        Unknown
    }
}
