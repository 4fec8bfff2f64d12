namespace tscore
{
    /// <summary>
    /// Which way a tree is filled from the selected subject: down from a department through its
    /// subdepartments, up from a user through the departments above it, or both. The report
    /// pages use several names for each.
    /// </summary>
    public enum FillDirection
    {
        DOWN = 0,
        UP = 1,
        Both = 2,

        Bottom = DOWN,
        atBottom = DOWN,
        FillChilds = DOWN,
        Childs = DOWN,
        atBoth = Both
    }
}
