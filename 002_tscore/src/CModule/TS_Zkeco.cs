namespace CModule
{
    /// <summary>The text clean-up of the ZK data (users list search, USB-disk user ids): tsglobal.Pulisci.</summary>
    public static class TS_Zkeco
    {
        public static string Pulisci(string text)
        {
            return tsglobal.Pulisci(text);
        }
    }
}
