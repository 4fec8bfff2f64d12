namespace tscore
{
    /// <summary>
    /// How an absence day counts: AUTOmatico takes the whole planned day (exLen_time -1), Ore
    /// takes the minutes stored with the absence.
    /// </summary>
    public enum DayTypeExSched
    {
        AUTOmatico = 0,
        Ore = 1
    }
}
