namespace tscore
{
    /// <summary>
    /// The kind of a timetable segment. The wizard speaks of a single (Unica) or split (Divisa)
    /// working time; the editor of a time, time-with-break or automatic-break segment.
    /// </summary>
    public enum SegmentType
    {
        /// <summary>Service time without a break.</summary>
        TimeSegment = 0,
        /// <summary>Service time with a break inside it.</summary>
        TimeWithPauseSegment = 1,
        /// <summary>An automatic break, taken once the day's service reaches a minimum.</summary>
        PauseSegment = 2,

        Unica = TimeSegment,
        Divisa = TimeWithPauseSegment
    }

    /// <summary>
    /// How freely the service times of a timetable may move. Partial keeps the start times but
    /// tolerates PartialFlexAmount minutes; Daily has only durations per day; Weekly has a value
    /// per day balanced over the week (WeekMinutes).
    /// </summary>
    public enum TimeFlexibility
    {
        None = 0,
        Partial = 1,
        Daily = 2,
        Weekly = 3,
        /// <summary>A timeline made up by the calculation from the records when no plan fixes the times.</summary>
        VIRTUAL_PUNCTUAL = 4,

        Fixed = None,
        PartialFlexible = Partial,
        Flexible = Daily,
        Day = Daily,
        WeekFlexible = Weekly,
        Week = Weekly
    }

    /// <summary>
    /// Automatic corrections of the records against the segment: Maximum applies all of them,
    /// the partial ones only filling missing records and/or flipping wrong directions (within
    /// FlipRange minutes), Off none.
    /// </summary>
    public enum TimePrecision
    {
        Maximum = 0,
        Partial_flip_fill = 1,
        Partial_fill = 2,
        Partial_flip = 3,
        Off = 4,

        HalfAll = Partial_flip_fill,
        HalfFill = Partial_fill,
        HalfFlip = Partial_flip
    }

    /// <summary>A rigid break has a fixed start time; a flexible one only a duration.</summary>
    public enum PauseMode
    {
        Rigid = 0,
        Flexible = 1
    }

    /// <summary>Which duration the minimum service of a break is compared with.</summary>
    public enum PauseMinServiceMode
    {
        useServiceMinDuration = 0,
        useOrdinaryPauseDuration = 1,
        useStraordinaryPauseDuration = 2
    }

    /// <summary>Whether an automatic break is taken from day hours, night hours or where it falls.</summary>
    public enum AutoBreakRemoveFrom
    {
        auto = 0,
        day = 1,
        night = 2
    }
}
