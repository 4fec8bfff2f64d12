namespace AlraTo.Client.Enums
{
    /// <summary>
    /// Synchronize to UMXCamSDK.dll: LockState.
    /// </summary>
    enum LockState
    {
        /// <summary>
        /// Explicit values mirror the SDK LockState, which starts at Broken = 0.
        /// </summary>
        Broken = 0,
        Unlocked = 1,
        Locking = 2,
        Locked = 3,
        LockHeldByAnother = 4
    }
}
