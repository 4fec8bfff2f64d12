/*
 * Builds the program's add-on modules, each from a code and a display name. All of them share one
 * ModuleValidationController, so licence and trial data are held in one place. The private All
 * array lets modules be looked up by code to check a code or find its name.
 */
using System.Linq;
using static CModule.tsglobal;

namespace tscore
{
    /// <summary>The add-on modules (APP.Mods), all reading their state from one ModuleValidationController.</summary>
    public class TS_Modules
    {
        /// <summary>
        /// The single controller handed to every module in the constructor.
        /// </summary>
        public ModuleValidationController mvc = new ModuleValidationController();

        public TS_Module Plus, Planner, TimePro, SmartExport, SmartExport_Pro, SmartSync, SmartSync_Pro,
            SmartAccess_Basic, SmartAccess_Pro, NFR, NFR_old;

        public TS_Modules()
        {
            Plus = new TS_Module("101", "TimePlus", mvc);
            Planner = new TS_Module("102", "Planner", mvc);
            TimePro = new TS_Module("103", "TimePro", mvc);
            SmartExport = new TS_Module("104", "SmartExport", mvc);
            SmartExport_Pro = new TS_Module("105", "SmartExport Pro", mvc);
            SmartSync = new TS_Module("106", "SmartSync", mvc);
            SmartSync_Pro = new TS_Module("107", "SmartSync Pro", mvc);
            SmartAccess_Basic = new TS_Module("108", "SmartAccess", mvc);
            SmartAccess_Pro = new TS_Module("109", "SmartAccess Pro", mvc);
            NFR = new TS_Module("110", "NFR", mvc);
            // Codes 110 and 111 have the same display name, so GetModName returns "NFR" for both.
            NFR_old = new TS_Module("111", "NFR", mvc);
        }

        private TS_Module[] All
        {
            get { return new[] { Plus, Planner, TimePro, SmartExport, SmartExport_Pro, SmartSync, SmartSync_Pro, SmartAccess_Basic, SmartAccess_Pro, NFR, NFR_old }; }
        }

        /// <summary>Whether a module code sent by the activator names one of this program's modules.</summary>
        public bool RegisterCod(string cod, bool log_unknown)
        {
            // Codes are compared exactly; an unknown code is logged only when log_unknown is true.
            bool known = All.Any(m => m.Cod == cod);
            if (!known && log_unknown)
            {
                WriteLog("Codice modulo sconosciuto: " + cod, false);
            }
            return known;
        }

        public string GetModName(string cod)
        {
            // An unknown code gives an empty string, not null.
            return All.FirstOrDefault(m => m.Cod == cod)?.ModName ?? "";
        }
    }
}
