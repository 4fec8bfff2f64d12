namespace AlraTo.Client.Enums
{
    /// <summary>
    /// Members have no explicit values, so Unlock is 0 and TemporaryOpen is 3; reordering shifts
    /// them.
    /// </summary>
    public enum DeviceOperationStatus
    {
        /// <summary>
        /// Unlock the device in the local site.
        /// </summary>
        Unlock,

        /// <summary>
        /// Lock the device in the local site.
        /// </summary>
        Lock,

        /// <summary>
        /// Put the device in the operation mode.
        /// </summary>
        Operation,

        TemporaryOpen
    }
}
