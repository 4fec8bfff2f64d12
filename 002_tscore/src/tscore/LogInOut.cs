namespace tscore
{
    public class LogInOut
    {
        /// <summary>
        /// How a clocking was taken (TS_Record.logMode). salto_entrata is a clocking sent from
        /// outside the terminals (app or web, with its position), so no terminal saw the entrance.
        /// </summary>
        public enum log_mode
        {
            salto_entrata = TS_RecordMode.Cloud
        }
    }
}
