namespace AlraTo.Client.Enums
{
    /// <summary>
    /// Synchronize to UMXIOBoardSDK.dll: GPI_STATUS.
    /// </summary>
    public enum DoorSensor
    {
        /// <summary>
        /// Values are explicit to match GPI_STATUS; Unknown sits after the SDK range.
        /// </summary>
        Exception = 0,
        GPI1_Low = 1,
        GPI1_High = 2,
        GPI2_Low = 3,
        GPI2_High = 4,
        Unknown = 5
    }
}
