namespace AlraTo.Client.Enums
{
    public enum AccessEventResult
    {
        /// <summary>
        /// Allowed is 0, so default(AccessEventResult) reads as Allowed.
        /// </summary>
        Allowed,
        Denied,
        Timeout,
        Unknown
    }
}
