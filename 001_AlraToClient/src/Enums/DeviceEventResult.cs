namespace AlraTo.Client.Enums
{
    /// <summary>
    /// Synchronize to UMXAPI.vb: Public Enum OpResult.
    /// </summary>
    public enum DeviceEventResult
    {
        /// <summary>
        /// Positions mirror OpResult order; do not insert or reorder members.
        /// </summary>
        Success,
        Fail,
        Unknown,
    }
}
