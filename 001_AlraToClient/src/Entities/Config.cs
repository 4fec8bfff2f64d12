/*
 * One titled setting with a slot for each value type. Nothing here records which of the four slots
 * carries the value.
 */
using System;

namespace AlraTo.Client.Entities
{
    public class Config
    {
        public String title { get; set; }
        public String valString { get; set; }
        public Int32 valInt { get; set; }
        public Single valFloat { get; set; }
        public Boolean valBool { get; set; }
    }
}
