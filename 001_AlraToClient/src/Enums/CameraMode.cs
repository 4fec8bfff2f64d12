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
        Unknown,
        // The names the devices page uses: the camera idle in the device's own recognition
        // (NONE, Disabled), the PC streaming in slave mode (Preview, LiveStreaming) and the
        // device busy enrolling at the terminal (Capture).
        NONE = Recog,
        Disabled = Recog,
        Preview = Slave,
        LiveStreaming = Slave,
        Capture = Enrol
    }
}
