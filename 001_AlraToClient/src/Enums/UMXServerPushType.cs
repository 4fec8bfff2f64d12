namespace AlraTo.Client.Enums
{
    /// <summary>
    /// Synchronize to UMXiDemoXC.dll: UMXiDemo.TPushType.
    /// </summary>
    public enum UMXServerPushType
    {
        /// <summary>
        /// Numbering starts at 1 to match TPushType, so a default value of 0 has no name.
        /// </summary>
        IDENTIFY_IMAGE  = 1,
        IDENTIFY_FEATURE  = 2,
        IDENTIFY_MAX  = 3
    }
}
