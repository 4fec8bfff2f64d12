namespace AlraTo.Client.Enums
{
    /// <summary>
    /// Synchronize to UMXCamSDK.dll: UMX_IMAGE_EVENT.
    /// </summary>
    public enum UMXImage
    {
        /// <summary>
        /// Face members share names with UMXFace but start at 3 here, not 0.
        /// </summary>
        LeftIris,
        RightIris,
        IrisFace,
        FarOffFace,
        FarOnFace,
        NearOffFace,
        NearOnFace
    }
}
