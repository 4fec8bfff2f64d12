namespace tscore
{
    public partial class TS_Application
    {
        /// <summary>
        /// An engine over the given time settings (the program's when null) and the night service.
        /// LoadReportOptions reads the report choices of the users page as well.
        /// </summary>
        public TS_CalculationEngine CreateCalculationEngine(bool LoadReportOptions, TS_TimeSettings Settings, bool SerializeResult)
        {
            return new TS_CalculationEngine(Settings ?? TimeSettings, DayNight, LoadReportOptions) { SerializeResult = SerializeResult };
        }
    }
}
