using System;
using System.Collections.Generic;
using CModule;
using ToolKit;
using static CModule.tsglobal;
using static tscore.mdlComune;

namespace tscore
{
    /// <summary>
    /// What the activator stored for this PC's modules (mvc.tsd): the module licences and the module
    /// trials, bound to the PC token. The modules' flags are read from here.
    /// </summary>
    public class ModuleValidationController
    {
        /// <summary>A module licence activated on the account.</summary>
        public class licence
        {
            public string cod = "";
            public DateTime? expire_date;
        }

        private string _token = "";
        public List<licence> licences = new List<licence>();
        public List<mdlCloud.ts_web_trial> trials = new List<mdlCloud.ts_web_trial>();

        private bool loaded;

        public ModuleValidationController()
        {
        }

        /// <summary>The PC token; setting it makes the stored state be read again for it.</summary>
        public string token
        {
            get { return _token; }
            set
            {
                _token = value ?? "";
                loaded = false;
            }
        }

        public ModuleValidationController(string token)
        {
            this.token = token;
        }

        /// <summary>Reads mvc.tsd once (when the folders are known); a file of another PC's token counts as empty.</summary>
        internal void EnsureLoaded()
        {
            if (loaded || Folder == null || token.Length == 0)
            {
                return;
            }

            loaded = true;
            ModuleValidationController stored = common.FromJson<ModuleValidationController>(APP.fromAES(common.FileRead(Folder.App + "mvc.tsd")));
            Take(stored);
        }

        private void Take(ModuleValidationController stored)
        {
            bool mine = stored != null && token.Length > 0 && stored.token == token;

            licences = mine && stored.licences != null ? stored.licences : new List<licence>();
            trials = mine && stored.trials != null ? stored.trials : new List<mdlCloud.ts_web_trial>();
        }

        public void Save()
        {
            common.FileWrite(Folder.App + "mvc.tsd", APP.toAES(common.ToJson(this)), false, false);
            syncTSD(Folder.App, "mvc.tsd", "");
        }

        /// <summary>
        /// Asks the activator for this PC's module state and stores it; False when the activator does
        /// not answer with the state of this token.
        /// </summary>
        public bool CheckOnline()
        {
            mdlCloud.json_activator_request request = new mdlCloud.json_activator_request("check_modules")
            {
                ts_token = token,
                ts_product = APP.cod,
                ts_account = APP.Account.id_online.ToString(),
                email = APP.Account.email
            };

            SecureReq req = new SecureReq(mdlCloud.ts_WebActivator, APP.ProxyConf?.Proxy);
            req.Receive(common.ToJson(request), false);

            ModuleValidationController online = req.content.StartsWith("{") ? common.FromJson<ModuleValidationController>(req.content) : null;
            if (online == null || online.token != token)
            {
                return false;
            }

            loaded = true;
            Take(online);
            Save();
            return true;
        }

        /// <summary>Stores a trial the activator granted (it replaces an earlier one of the same module).</summary>
        public void Add_Trial(mdlCloud.ts_web_trial trial)
        {
            EnsureLoaded();
            trials.RemoveAll(t => t.trl_cod == trial.trl_cod);
            trials.Add(trial);
            Save();
        }
    }
}
