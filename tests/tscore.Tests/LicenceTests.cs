/*
 * Tests the trial, the PC token, the module flags and the activator's refusals, each test in its
 * own temporary folder tree. Field initialisers capture the global folders, ini path, identity
 * folder and application before the constructor swaps them for ones under a new root. Dispose
 * deletes that root and puts the captured values back, so state changed here does not carry over
 * to other test classes. The trial and token files are written the way the application's forms
 * write them.
 */
using System;
using System.IO;
using CModule;
using ToolKit;
using tscore;
using Xunit;

namespace tscore.Tests
{
    /// <summary>
    /// Free trial, PC token, module flags and the activator's refusal, each in a folder of its own
    /// (application folder, identity folder, settings.ini). The web services are the stand-in that
    /// test.sh starts (SECURITY_WEBSERVICES_URL).
    /// </summary>
    public class LicenceTests : IDisposable
    {
        /// <summary>
        /// A new GUID per instance keeps each test's files apart.
        /// </summary>
        private readonly string root = Path.Combine(Path.GetTempPath(), "lic_" + Guid.NewGuid().ToString("N"));
        /// <summary>
        /// Field initialisers run before the constructor body, so these hold the globals as they
        /// were before this test replaced them.
        /// </summary>
        private readonly TS_Folders old_folder = tsglobal.Folder;
        private readonly string old_ini = IniCommands.iniPath, old_identity = mdlComune.IdentityFolder;
        private readonly TS_Application old_app = mdlComune.APP;

        public LicenceTests()
        {
            tsglobal.Folder = new TS_Folders(root);
            IniCommands.iniPath = tsglobal.Folder.App + "settings.ini";
            // Ends in a separator, like Folder.App, to which file names are appended directly.
            mdlComune.IdentityFolder = Path.Combine(root, "identity") + Path.DirectorySeparatorChar;
            mdlComune.APP = new TS_Application();
        }

        public void Dispose()
        {
            // The tree is removed before the globals are restored, while tsglobal.Folder still
            // points into it.
            Directory.Delete(root, true);
            tsglobal.Folder = old_folder;
            IniCommands.iniPath = old_ini;
            mdlComune.IdentityFolder = old_identity;
            mdlComune.APP = old_app;
        }

        private static void WriteTrialStart(DateTime start)
        {
            // as frmAttiva.trial_start_Click writes it
            common.FileWrite(tsglobal.Folder.App + "t005.tsd", mdlComune.APP.toAES(start.ToString("yyyyMMdd") + "001"), false, false);
        }

        [Fact]
        public void Trial_counts_days_from_stored_start_and_expires()
        {
            var trial = mdlComune.APP.Unlicensed_Trial;
            // No start is stored yet, so the trial can be started but has not been.
            trial.Check();
            Assert.True(trial.startabile);
            Assert.False(trial.started);

            WriteTrialStart(DateTime.Today.AddDays(-10));
            trial.Check();
            Assert.True(trial.started && !trial.expired);
            Assert.Equal(20, trial.giorniTrialResidui);

            // deleting the application's copy does not reset the trial
            File.Delete(tsglobal.Folder.App + "t005.tsd");
            trial.Check();
            Assert.True(trial.started);
            Assert.Equal(20, trial.giorniTrialResidui);

            WriteTrialStart(DateTime.Today.AddDays(-30));
            trial.Check();
            Assert.True(trial.expired);
            Assert.Equal(0, trial.giorniTrialResidui);

            // a start after today (clock set back) ends the trial too
            WriteTrialStart(DateTime.Today.AddDays(5));
            trial.Check();
            Assert.True(trial.expired);

            // Content that does not decrypt to a record makes the trial impossible to start.
            common.FileWrite(tsglobal.Folder.App + "t005.tsd", "not a record", false, false);
            trial.Check();
            Assert.False(trial.startabile);
        }

        [Fact]
        public void Token_state_from_tok_tsd_as_frmMain_reads_it()
        {
            // The token is empty until set_token fills it with a numeric string of at least six
            // digits.
            Assert.Equal("", mdlComune.token);
            mdlComune.set_token();
            string pc_token = mdlComune.token;
            Assert.True(pc_token.Length >= 6 && pc_token.IsNumeric());
            mdlComune.APP.PCTOKEN = common.cryptNum(pc_token);

            Func<int> state = () =>
            {
                string tok = mdlComune.APP.fromAES(common.FileRead(tsglobal.Folder.App + "tok.tsd"));
                // Less than 12 decrypted characters means no activation (0). Otherwise the text
                // after the first six characters is compared with PCTOKEN: equal gives 1 and
                // different gives 2. For "123456" + "98765432101" the tail "98765432101" is not
                // this PC's, so 2.
                return tok.Length < 12 ? 0 : tok.Substring(6) != mdlComune.APP.PCTOKEN ? 2 : 1;
            };

            Assert.Equal(0, state());
            // as frmAttiva stores an activation: six random digits and this PC's token
            common.FileWrite(tsglobal.Folder.App + "tok.tsd", mdlComune.APP.toAES("123456" + mdlComune.APP.PCTOKEN), false, false);
            Assert.Equal(1, state());
            // tok.tsd copied from another PC
            common.FileWrite(tsglobal.Folder.App + "tok.tsd", mdlComune.APP.toAES("123456" + "98765432101"), false, false);
            Assert.Equal(2, state());

            // the token stays the same, and the start-up sync brings back a deleted tok.tsd
            mdlComune.init_TSD();
            File.Delete(tsglobal.Folder.App + "tok.tsd");
            mdlComune.init_TSD();
            // The copy restored by init_TSD is the foreign one written last, so the state is still
            // 2.
            Assert.Equal(2, state());
            Assert.Equal(pc_token, mdlComune.token);
        }

        [Fact]
        public void Module_flags_follow_the_stored_state_of_this_pc()
        {
            var stored = new ModuleValidationController("4242");
            var mods = new TS_Modules();
            stored.licences.Add(new ModuleValidationController.licence { cod = mods.TimePro.Cod });
            stored.licences.Add(new ModuleValidationController.licence { cod = mods.Planner.Cod, expire_date = DateTime.Today.AddDays(-1) });
            // Only the licences are saved; the trials are added by separate calls afterwards.
            stored.Save();
            stored.Add_Trial(new mdlCloud.ts_web_trial { trl_cod = mods.SmartExport_Pro.Cod, trl_start_date = DateTime.Today.AddDays(-3), trl_expire_date = DateTime.Today.AddDays(27) });
            stored.Add_Trial(new mdlCloud.ts_web_trial { trl_cod = mods.SmartSync_Pro.Cod, trl_start_date = DateTime.Today.AddDays(-40), trl_expire_date = DateTime.Today.AddDays(-10) });

            // The flags are read for the token set here, so they reflect what was stored under
            // "4242".
            mods.mvc.token = "4242";
            Assert.True(mods.TimePro.valid && mods.TimePro.Activable && mods.TimePro.Active && !mods.TimePro.OnTrial);
            // Planner's licence ended yesterday.
            Assert.True(mods.Planner.expired && !mods.Planner.valid && !mods.Planner.Active);
            // Started 3 days ago and ending in 27: on trial, so it cannot be started again.
            Assert.True(mods.SmartExport_Pro.OnTrial && mods.SmartExport_Pro.Active && !mods.SmartExport_Pro.trial_startabile);
            // Ended 10 days ago: started, no longer on trial, and not activable.
            Assert.True(mods.SmartSync_Pro.started && !mods.SmartSync_Pro.OnTrial && !mods.SmartSync_Pro.Activable);
            // Nothing is stored for Plus, so its trial can be started but it cannot be activated.
            Assert.True(mods.Plus.trial_startabile && !mods.Plus.Activable);

            // switched off on this PC: still activable, not active
            mods.TimePro.Enabled = false;
            mods.TimePro.Save();
            // A fresh TS_Modules with the same token must read the saved Enabled false.
            Assert.False(new TS_Modules { mvc = { token = "4242" } }.TimePro.Active);

            // another PC's token reads nothing
            mods.mvc.token = "1111";
            Assert.False(mods.TimePro.Activable || mods.SmartExport_Pro.OnTrial);
        }

        [Fact]
        public void Activator_refuses_keys_module_trials_and_tokens()
        {
            var request = new mdlCloud.json_activator_request("check_key_extended") { ts_key = "123456789012", p1 = "1", ts_product = mdlComune.APP.cod };
            var req = new SecureReq(mdlCloud.ts_WebActivator, null);
            req.Receive(common.ToJson(request), false);
            Assert.Equal("00", req.content);

            var mods = mdlComune.APP.Mods;
            mods.mvc.token = "4242";
            Assert.Null(mods.TimePro.ActivateTrial());
            Assert.False(mods.mvc.CheckOnline());
            // No trial, no online check and no activation are granted for token "4242".
            Assert.False(mods.TimePro.Activable);

            string res = mdlComune.InviaWeb(mdlCloud.ts_WebServices, "?o=check_my_license&p=" + mdlComune.WebPW() + "&t=x", true);
            // The licence check answers a val of 0.
            Assert.Equal("0", mdlComune.checkXMLval("val", res, 0, ""));
        }
    }
}
