namespace tscore
{
    /// <summary>What a SmartExport does when its file already exists.</summary>
    public enum FileActions
    {
        /// <summary>Nothing chosen: the existing file is left alone and nothing is written.</summary>
        NoAction = 0,
        /// <summary>The existing file is left alone and nothing is written.</summary>
        DontWrite = 1,
        /// <summary>The new lines are appended to the existing file.</summary>
        Increment = 2,
        /// <summary>The existing file is replaced.</summary>
        Overwrite = 3
    }
}
