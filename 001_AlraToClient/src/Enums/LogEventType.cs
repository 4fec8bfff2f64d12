namespace AlraTo.Client.Enums
{
    /// <summary>
    /// Synchronize to UMXCamSDK.dll: UMX_EventLog.c_type.
    /// </summary>
    public enum LogEventType
    {
        /// <summary>
        /// Values are implied by order from zero; keep the c_type order when adding kinds.
        /// </summary>
        AccessControl,
        CardsData,
        /// <summary>
        /// The cards data are uploaded by PC.
        /// </summary>
        CardsDataByPC,
        General,
        InitInfo,
        Network,
        Recognition,
        PCEnrollTimeOut,
        UserData,
        /// <summary>
        /// The user data are uploaded by PC.
        /// </summary>
        UserDataByPC,
        Unknown
    }
}
