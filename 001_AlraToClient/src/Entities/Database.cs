using System;

namespace AlraTo.Client.Entities
{
    /// <summary>
    /// The terminal database: its size, and when downloaded its content as base64 text.
    /// </summary>
    public class Database
    {
        public int Size { get; set; }
        public String File { get; set; }
        public String Status { get; set; }
    }
}
