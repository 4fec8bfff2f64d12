namespace AlraTo.Client.Entities
{
    /// <summary>
    /// Device is 0, the default value of a Schedule_Type.
    /// </summary>
    public enum Schedule_Type
    {
        Device,
        User,
        Schedule = Device,
        SpecialDay = User
    }

    public enum Schedule_Repeat_Type
    {
        /// <summary>
        /// Weekly is 0, the default value of a Schedule_Repeat_Type.
        /// </summary>
        Weekly,
        Daily,
        RepeatedSchedule = Weekly,
        OneTimeSchedule = Daily
    }

    public enum Schedule_Operation_Mode
    {
        Unlock,
        Lock,
        Operation
    }
}
