namespace tscore
{
    /// <summary>
    /// The kinds of data of a SmartExport schema: each is a tab of objects (its fields) and, for
    /// Users, Days and Records, a container that repeats its content (Conditional is the container
    /// of a conditional flow). The editors use -1, -2 and -3
    /// as their own markers (fixed text, this object, loop), so the values stay at 0 and above.
    /// </summary>
    public enum LoopType
    {
        /// <summary>Fixed text, separators and the dates of the export.</summary>
        Generic = 0,
        /// <summary>The users of the subject.</summary>
        Users = 1,
        /// <summary>The totals of the user's calculated period (not a container).</summary>
        Period = 2,
        /// <summary>The days of the period.</summary>
        Days = 3,
        /// <summary>The presences (entrance and exit) of the day, or of the period outside a day.</summary>
        Records = 4,
        /// <summary>The container that writes one branch or the other by its condition (SE_Conditional_Flow).</summary>
        Conditional = 5
    }
}
