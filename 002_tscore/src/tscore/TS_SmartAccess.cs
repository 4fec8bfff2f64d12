using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using CModule;
using Newtonsoft.Json;
using ToolKit;
using static tscore.mdlComune;

namespace tscore
{
    /// <summary>
    /// SmartAccess (APP.Services.SmartAccess): the link with the cloud where the employees clock in
    /// from the web or a phone. frmMain's worker opens a session, keeps it alive, pushes the work
    /// codes, pulls the remote clockings (into ts_records_pending, authorised at once when Valida)
    /// and answers the profiles' requests. It runs only while a SmartAccess module is usable on this
    /// PC and switched on (Active). Its settings are in settings.ini [SmartAccess].
    /// </summary>
    public class TS_SmartAccess
    {
        private const string ini_section = "SmartAccess";

        public mdlCloud.ts_web_session Session = new mdlCloud.ts_web_session();

        /// <summary>The work codes changed (or were never sent): the next cycle sends them.</summary>
        public bool force_update_workcodes = true;

        private bool? _enabled, _valida;
        private int? _delay;
        /// <summary>The cloud ids of the clockings the last GetRecords received, cleared by ClearRecords.</summary>
        private List<int> received = new List<int>();

        /// <summary>A SmartAccess module may be used on this PC (licensed or on trial).</summary>
        public bool valid
        {
            get { return APP != null && (APP.Mods.SmartAccess_Basic.Activable || APP.Mods.SmartAccess_Pro.Activable || APP.Mods.NFR.Active); }
        }

        /// <summary>Usable and switched on.</summary>
        public bool Active
        {
            get { return valid && Enabled; }
        }

        #region settings
        /// <summary>The service is switched on (off until switched on).</summary>
        public bool Enabled
        {
            get { return _enabled ?? (_enabled = ReadBool("Enabled", false)).Value; }
            set { _enabled = value; }
        }

        /// <summary>The remote clockings are authorised as soon as they are pulled.</summary>
        public bool Valida
        {
            get { return _valida ?? (_valida = ReadBool("Valida", false)).Value; }
            set { _valida = value; }
        }

        /// <summary>Seconds between two exchanges with the cloud.</summary>
        public int Delay
        {
            get
            {
                int v;
                return _delay ?? (_delay = int.TryParse(IniCommands.Read(ini_section, "Delay", 30), out v) ? v : 30).Value;
            }
            set { _delay = value; }
        }

        public void Save()
        {
            IniCommands.Write(ini_section, "Enabled", Enabled.ToString());
            IniCommands.Write(ini_section, "Valida", Valida.ToString());
            IniCommands.Write(ini_section, "Delay", Delay.ToString());
        }

        private static bool ReadBool(string key, bool def)
        {
            bool v;
            return bool.TryParse(IniCommands.Read(ini_section, key, def), out v) ? v : def;
        }
        #endregion

        /// <summary>The cloud's command address for this account.</summary>
        public string http_command
        {
            get { return mdlCloud.ts_WebCloud + "?acc=" + APP.Account.id_online + "&p=" + WebPW(); }
        }

        private string Send(mdlCloud.TS_WebCall call)
        {
            SecureReq req = new SecureReq(http_command, APP.ProxyConf?.Proxy);
            req.Receive(common.ToJson(call), false);
            return req.content;
        }

        #region session
        /// <summary>Opens a session with the cloud; refused (no call) while the service is not Active.</summary>
        public bool StartSession()
        {
            Session.session_valid = false;
            Session.session_token = "";
            if (!Active)
            {
                return false;
            }

            string token = Send(new mdlCloud.TS_WebCall { ts_command = "start_session", ts_request_data = APP.PCTOKEN });
            if (token.Length == 0 || token == "0")
            {
                return false;
            }

            Session.session_token = token;
            Session.session_valid = true;
            return true;
        }

        /// <summary>Keeps the session alive; the session ends when the cloud no longer knows it.</summary>
        public bool PingSession()
        {
            if (Session.session_valid && Send(new mdlCloud.TS_WebCall { ts_command = "ping_session", ts_session_token = Session.session_token }) != "1")
            {
                Session.session_valid = false;
                Session.session_token = "";
            }
            return Session.session_valid;
        }

        public void StopSession()
        {
            Send(new mdlCloud.TS_WebCall { ts_command = "stop_session", ts_session_token = Session.session_token });
            Session.session_valid = false;
            Session.session_token = "";
        }
        #endregion

        /// <summary>Sends the work codes (number, title, description) the profiles clock with.</summary>
        public bool SetWorkCodes()
        {
            if (!Session.session_valid)
            {
                return false;
            }

            DataTable dt = mysql.FillDT("SELECT WorkCode_Number AS wrk_id, WorkCode_Title AS wrk_title, WorkCode_Desc AS wrk_desc FROM ts_workcodes ORDER BY WorkCode_Number");
            if (dt == null)
            {
                return false;
            }

            if (Send(new mdlCloud.TS_WebCall { ts_command = "set_workcodes", ts_session_token = Session.session_token, ts_request_data = JsonConvert.SerializeObject(dt) }) != "1")
            {
                return false;
            }

            force_update_workcodes = false;
            return true;
        }

        /// <summary>The remote clockings waiting on the cloud; null when the cloud does not answer with a list.</summary>
        public mdlCloud.ts_web_record[] GetRecords(string token)
        {
            string answer = Send(new mdlCloud.TS_WebCall { ts_command = "get_records", ts_session_token = token });
            mdlCloud.ts_web_record[] records = answer.StartsWith("[") ? common.FromJson<mdlCloud.ts_web_record[]>(answer) : null;
            if (records != null)
            {
                received = records.Select(r => r.rec_id).ToList();
            }
            return records;
        }

        /// <summary>Removes from the cloud the clockings the last GetRecords received (once they are stored).</summary>
        public bool ClearRecords(string token)
        {
            if (received.Count == 0)
            {
                return true;
            }

            if (Send(new mdlCloud.TS_WebCall { ts_command = "clear_records", ts_session_token = token, ts_request_data = JsonConvert.SerializeObject(received) }) != "1")
            {
                return false;
            }

            received = new List<int>();
            return true;
        }

        /// <summary>The requests the profiles made on the cloud; null when the cloud does not answer with a list.</summary>
        public mdlCloud.ts_web_request[] PullRequests(string token)
        {
            string answer = Send(new mdlCloud.TS_WebCall { ts_command = "get_requests", ts_session_token = token });
            return answer.StartsWith("[") ? common.FromJson<mdlCloud.ts_web_request[]>(answer) : null;
        }
    }
}
