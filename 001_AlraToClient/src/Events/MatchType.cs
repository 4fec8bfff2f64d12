namespace AlraTo.Client.Events
{
    /// <summary>
    /// Synchronize to UMXwcfClient.c: UMX_EndMatch().
    /// </summary>
    public enum MatchType
    {
        /// <summary>
        /// Allowed is 0, the default, so an unset result reads as Allowed.
        /// </summary>
        Allowed,
        Denied,
        Timeout,
        Unknown
    }
}
