namespace tscore
{
    /// <summary>
    /// The phase SmartSync.DownloadProgress reports while it writes downloaded clockings: the check
    /// against the records already stored, then the writing of the new ones.
    /// </summary>
    public enum DownloadRecord_Action
    {
        None = 0,
        GetAverage = 1,
        WriteRecords = 2
    }

    /// <summary>What a writing of clockings (SmartSync.ScriviRecord) or a device download gave.</summary>
    public class RecordResult
    {
        /// <summary>Clockings written to ts_records (duplicates of stored ones are not counted).</summary>
        public int newRecords = 0;
        /// <summary>Users created in ts_users for clockings of unknown user numbers.</summary>
        public int newUsers = 0;
        /// <summary>The device could not give its clockings (not connected, error or cancelled).</summary>
        public bool command_failed = false;
    }
}
