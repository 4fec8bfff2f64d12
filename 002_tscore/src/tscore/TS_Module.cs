using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using CModule;
using ToolKit;
using static CModule.tsglobal;
using static tscore.mdlComune;

namespace tscore
{
    /// <summary>
    /// An add-on module. Its licence and trial flags come from what the activator stored for this PC
    /// (ModuleValidationController, mvc.tsd); its local switches (Enabled, scheduling, the trial
    /// pop-up) are kept in settings.ini under the module's code.
    /// </summary>
    public class TS_Module
    {
        /// <summary>Days of a module trial.</summary>
        public int trial_lenght = 30;

        public string Cod;
        public string ModName;

        /// <summary>Only for SmartSync: when it first started and when its current run started.</summary>
        public DateTime? first_start_date;
        public DateTime? start_date;

        private readonly ModuleValidationController mvc;
        private bool? _enabled, _enable_scheduling, _trial_showPopup;

        public TS_Module(string cod, string mod_name, ModuleValidationController mvc)
        {
            Cod = cod;
            ModName = mod_name;
            this.mvc = mvc;
        }

        private ModuleValidationController.licence Licence
        {
            get
            {
                mvc.EnsureLoaded();
                return mvc.licences.FirstOrDefault(l => l.cod == Cod);
            }
        }

        /// <summary>The module's trial, null when it was never started.</summary>
        public mdlCloud.ts_web_trial trial
        {
            get
            {
                mvc.EnsureLoaded();
                return mvc.trials.FirstOrDefault(t => t.trl_cod == Cod);
            }
        }

        public DateTime? expire_date
        {
            get { return Licence?.expire_date; }
        }

        /// <summary>A licence with an end date.</summary>
        public bool expirable
        {
            get { return Licence != null && expire_date.HasValue; }
        }

        public bool expired
        {
            get { return expirable && expire_date.Value.Date < DateTime.Today; }
        }

        /// <summary>A licence ending within the next 30 days.</summary>
        public bool extendable
        {
            get { return expirable && !expired && expire_date.Value.Date <= DateTime.Today.AddDays(30); }
        }

        /// <summary>Licensed and not expired.</summary>
        public bool valid
        {
            get { return Licence != null && !expired; }
        }

        /// <summary>A trial was started, whether it runs or ended.</summary>
        public bool started
        {
            get { return trial != null; }
        }

        /// <summary>Not licensed, with a trial running today.</summary>
        public bool OnTrial
        {
            get
            {
                mdlCloud.ts_web_trial t = trial;
                return !valid && t != null && t.trl_start_date.HasValue && t.trl_expire_date.HasValue
                    && t.trl_start_date.Value.Date <= DateTime.Today && t.trl_expire_date.Value.Date >= DateTime.Today;
            }
        }

        /// <summary>A trial may be asked for: not licensed and never tried.</summary>
        public bool trial_startabile
        {
            get { return !valid && !started; }
        }

        /// <summary>Usable on this PC: licensed or on trial.</summary>
        public bool Activable
        {
            get { return valid || OnTrial; }
        }

        /// <summary>The local switch of the module (settings.ini [Cod] Enabled, on unless switched off).</summary>
        public bool Enabled
        {
            get { return _enabled ?? (_enabled = IniBool("Enabled", true)).Value; }
            set { _enabled = value; }
        }

        /// <summary>Usable and switched on.</summary>
        public bool Active
        {
            get { return Activable && Enabled; }
        }

        public bool Enable_Scheduling
        {
            get { return _enable_scheduling ?? (_enable_scheduling = IniBool("Scheduling", false)).Value; }
            set { _enable_scheduling = value; }
        }

        /// <summary>Scheduled runs happen only while the module is active.</summary>
        public bool Scheduling
        {
            get { return Active && Enable_Scheduling; }
        }

        /// <summary>Whether the trial offer pops up (frmProvaModulo writes TrialPopup=False to stop it).</summary>
        public bool trial_showPopup
        {
            get { return _trial_showPopup ?? (_trial_showPopup = IniBool("TrialPopup", true)).Value; }
            set { _trial_showPopup = value; }
        }

        public string shop_url
        {
            get { return mdlCloud.WebPage("shop?m=" + Uri.EscapeDataString(Cod)); }
        }

        public ModuleSettings Settings
        {
            get { return new ModuleSettings(this); }
        }

        /// <summary>Writes the local switches to settings.ini.</summary>
        public void Save()
        {
            IniCommands.Write(Cod, "Enabled", Enabled.ToString(), "");
            IniCommands.Write(Cod, "Scheduling", Enable_Scheduling.ToString(), "");
        }

        /// <summary>
        /// Asks the activator for this module's trial; the granted trial, or null when refused or
        /// unanswered (the caller stores it with mvc.Add_Trial).
        /// </summary>
        public mdlCloud.ts_web_trial ActivateTrial()
        {
            mdlCloud.json_activator_request request = new mdlCloud.json_activator_request("activate_trial")
            {
                ts_product = Cod,
                ts_token = mvc.token,
                ts_pc_name = Environment.MachineName,
                ts_account = APP.Account.id_online.ToString(),
                email = APP.Account.email
            };

            SecureReq req = new SecureReq(mdlCloud.ts_WebActivator, APP.ProxyConf?.Proxy);
            req.Receive(common.ToJson(request), false);

            mdlCloud.ts_web_trial granted = req.content.StartsWith("{") ? common.FromJson<mdlCloud.ts_web_trial>(req.content) : null;
            if (granted == null || granted.trl_cod != Cod || !granted.trl_start_date.HasValue || !granted.trl_expire_date.HasValue)
            {
                return null;
            }

            return granted;
        }

        public void Trial_ShowPage()
        {
            try
            {
                Process.Start(shop_url);
            }
            catch (Exception ex)
            {
                WriteLog("Ex[Trial_ShowPage " + Cod + "]: " + ex.Message, false);
            }
        }

        private bool IniBool(string key, bool default_value)
        {
            bool b;
            return bool.TryParse(Convert.ToString(IniCommands.Read(Cod, key, default_value.ToString(), "")), out b) ? b : default_value;
        }

        /// <summary>The module's folders (SmartExport keeps its .tss schemas in LibraryPath).</summary>
        public class ModuleSettings
        {
            private readonly TS_Module module;

            public ModuleSettings(TS_Module module)
            {
                this.module = module;
            }

            /// <summary>settings.ini [Cod] LibraryPath, default Schemas under the application folder; made when missing.</summary>
            public string LibraryPath
            {
                get
                {
                    string path = Convert.ToString(IniCommands.Read(module.Cod, "LibraryPath", "", ""));
                    if (path.Length == 0)
                    {
                        path = Path.Combine(Folder.App, "Schemas");
                    }

                    Directory.CreateDirectory(path);
                    return path;
                }
            }
        }
    }
}
