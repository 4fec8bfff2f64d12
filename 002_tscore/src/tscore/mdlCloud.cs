using System;
using System.Collections.Generic;
using Microsoft.VisualBasic.CompilerServices;

namespace tscore
{
    /// <summary>
    /// The web services the program talks to and what it sends them. Their addresses come from
    /// settings.ini [WebServices]: Url (the base, default SECURITY_WEBSERVICES_URL, else the
    /// stand-in on 127.0.0.1:8790), or one address per service (Activator, Services, Ads, Pages and
    /// their *_debug forms).
    /// </summary>
    [StandardModule]
    public static partial class mdlCloud
    {
        private static string _ts_WebActivator, _ts_WebServices, _ts_WebAds;

        /// <summary>Outcome of the start-up token check: "" or "!" no answer, "0" revoked, else confirmed.</summary>
        public static string WEBTOKEN = "";

        public static string ts_WebActivator
        {
            get { return _ts_WebActivator ?? WebAddress("Activator", "activator"); }
            set { _ts_WebActivator = value; }
        }

        public static string ts_WebServices
        {
            get { return _ts_WebServices ?? WebAddress("Services", "services"); }
            set { _ts_WebServices = value; }
        }

        public static string ts_WebAds
        {
            get { return _ts_WebAds ?? WebAddress("Ads", "ads"); }
            set { _ts_WebAds = value; }
        }

        public static string ts_WebActivator_debug
        {
            get { return WebAddress("Activator_debug", "activator"); }
        }

        public static string ts_WebServices_debug
        {
            get { return WebAddress("Services_debug", "services"); }
        }

        public static string ts_WebAds_debug
        {
            get { return WebAddress("Ads_debug", "ads"); }
        }

        /// <summary>The address of a page the program opens in the browser (account, help, shop).</summary>
        public static string WebPage(string page)
        {
            return WebAddress("Pages", "pages/") + page;
        }

        private static string WebAddress(string key, string path)
        {
            string url = Convert.ToString(IniCommands.Read("WebServices", key, "", ""));
            if (url.Length > 0)
            {
                return url;
            }

            string base_url = Convert.ToString(IniCommands.Read("WebServices", "Url", "", ""));
            if (base_url.Length == 0)
            {
                base_url = Environment.GetEnvironmentVariable("SECURITY_WEBSERVICES_URL") ?? "";
            }
            if (base_url.Length == 0)
            {
                base_url = "http://127.0.0.1:8790/";
            }

            return base_url.TrimEnd('/') + "/" + path;
        }

        public enum key_type
        {
            _library = 0,
            serial = 1,
            license = 2
        }

        /// <summary>A request to the activator (and the services that take the same form).</summary>
        public class json_activator_request
        {
            public string ts_command;
            public key_type ts_key_type;
            public string ts_key = "";
            public string p1 = "";
            public string ts_product = "";
            public string ts_pc_name = "";
            public string ts_token = "";
            public string ts_account = "";
            public string email = "";

            public json_activator_request(string command)
            {
                ts_command = command;
            }
        }

        /// <summary>An account as the services describe it (check_company, count_profiles).</summary>
        public class ts_web_account
        {
            public string email = "";
            public int current_profiles;
            public int max_profiles;
        }

        /// <summary>A module trial the activator granted.</summary>
        public class ts_web_trial
        {
            public string trl_cod = "";
            public DateTime? trl_start_date;
            public DateTime? trl_expire_date;
        }

        /// <summary>A command to the cloud (SmartAccess).</summary>
        public partial class TS_WebCall
        {
            public string ts_command = "";
            public string ts_request_token = "";
            public string ts_request_data = "";
            public object ts_request_id;
            public string ts_session_token = "";
        }
    }

    /// <summary>An advert the ads service offers; shown only while validate() holds.</summary>
    public class TS_Ads
    {
        public int id;
        public string title = "";
        public string url = "";
        public string image_url = "";
        public DateTime? date_start;
        public DateTime? date_end;

        public bool validate()
        {
            return !string.IsNullOrEmpty(url)
                && (date_start == null || date_start.Value <= DateTime.Now)
                && (date_end == null || date_end.Value >= DateTime.Now);
        }
    }
}
