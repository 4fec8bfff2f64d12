/*
 * Holds the clockings' device sync and cloud link services, created with each TS_Application as
 * its Services field.
 */
namespace tscore
{
    /// <summary>The program's background services (APP.Services).</summary>
    public class TS_Services
    {
        public TS_SmartSync SmartSync = new TS_SmartSync();
        public TS_SmartAccess SmartAccess = new TS_SmartAccess();
    }

    public partial class TS_Application
    {
        public TS_Services Services = new TS_Services();
    }
}
