/*
 * Declares explicitly numbered record states and state updates. RecordCalculationState jumps from
 * Invalid (2) to NotAuthorized (5), leaving 3 and 4 unassigned.
 */
namespace tscore
{
    #region
    public enum RecordCalculationState
    {
        Valid = 0,
        Pair = 1,
        Invalid = 2,
        NotAuthorized = 5,
        SingleRecord = 6
    }
    #endregion

    #region
    public enum RecordStateUpdate
    {
        Invalidate = 0,
        WorkCodeNotAuthorized = 1,
        NotForService = 2,
        SingleRecord = 3,
        Generated = 4,
        BreakGenerated = 5,
        FlipEnter = 6,
        FlipExit = 7,
        Pair = 8
    }
    #endregion

    
}
