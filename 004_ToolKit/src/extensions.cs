using System;
using System.Globalization;
using System.Net;
using MySql.Data.MySqlClient;

namespace ToolKit
{
    public static class extensions
    {
        public static int ToInt(this decimal d)
        {
            return (int)d;
        }

        public static int ToInt(this string s)
        {
            int i;
            return int.TryParse(s, NumberStyles.Integer, CultureInfo.InvariantCulture, out i) ? i : 0;
        }

        public static bool IsNumeric(this string s)
        {
            double d;
            return !string.IsNullOrEmpty(s) && double.TryParse(s, NumberStyles.Any, CultureInfo.InvariantCulture, out d);
        }

        public static void SetProxy(this HttpWebRequest request, WebProxy proxy)
        {
            if (proxy != null)
                request.Proxy = proxy;
        }

        /// <summary>A reader that is there, open, and has rows.</summary>
        public static bool IsValid(this MySqlDataReader reader)
        {
            return reader != null && !reader.IsClosed && reader.HasRows;
        }
    }
}
