/*
 * Reads proxy settings from the [Proxy] section of an ini file, builds a WebProxy from them on
 * demand and checks whether an HTTP request through it gets any answer. from_ini fills the public
 * fields; the Proxy getter builds the proxy from those fields on first read and caches it;
 * test_http drops the cache first so its test uses the fields as they are now.
 */
using System;
using System.Net;
using CModule;

namespace tscore
{
    /// <summary>
    /// The proxy the web calls go through, as set in the [Proxy] section of settings.ini.
    /// Proxy is what the callers hand to their requests (null: no proxy).
    /// </summary>
    public class ts_proxy
    {
        private const string section = "Proxy";

        public ts_proxy_mode mode = ts_proxy_mode.off;
        public string url = "";
        public int port = 8080;
        public ts_proxy_credentials credentials_mode = ts_proxy_credentials.off;
        public string user = "";
        public string pass = "";
        public bool BypassProxyOnLocal = true;
        public ICredentials credentials;

        private WebProxy _proxy;

        public WebProxy Proxy
        {
            get
            {
                // The proxy is cached, so fields changed after the first read take effect only
                // once _proxy is cleared (test_http does this) or replaced through the setter. In
                // off mode Build returns null, so nothing is cached and every read calls Build
                // again.
                if (_proxy == null)
                    _proxy = Build();
                return _proxy;
            }
            set { _proxy = value; }
        }

        /// <summary>The settings of file (settings.ini when empty).</summary>
        public static ts_proxy from_ini(string file = "")
        {
            var p = new ts_proxy();
            int v;
            // When a value read doesn't parse, the field keeps its default; for example, a port of
            // "abc" leaves 8080.
            if (int.TryParse(IniCommands.Read(section, "mode", (int)p.mode, file), out v))
                p.mode = (ts_proxy_mode)v;
            p.url = IniCommands.Read(section, "url", p.url, file);
            if (int.TryParse(IniCommands.Read(section, "port", p.port, file), out v))
                p.port = v;
            if (int.TryParse(IniCommands.Read(section, "credentials", (int)p.credentials_mode, file), out v))
                p.credentials_mode = (ts_proxy_credentials)v;
            p.user = IniCommands.Read(section, "user", "", file);
            string enc = IniCommands.Read(section, "pass", "", file);
            // The stored password is decrypted; an empty entry leaves pass empty.
            p.pass = enc.Length > 0 ? TS_Application.fromAES_static(enc) : "";
            bool b;
            if (bool.TryParse(IniCommands.Read(section, "bypass_local", p.BypassProxyOnLocal, file), out b))
                p.BypassProxyOnLocal = b;
            // Credentials are set only when both user and pass are non-empty, so in manual
            // credentials mode Build may hand the proxy null credentials.
            if (p.user.Length > 0 && p.pass.Length > 0)
                p.credentials = new NetworkCredential(p.user, p.pass);
            return p;
        }

        private WebProxy Build()
        {
            WebProxy wp;
            switch (mode)
            {
                case ts_proxy_mode.ie:
#pragma warning disable 618
                    wp = WebProxy.GetDefaultProxy();
#pragma warning restore 618
                    break;
                case ts_proxy_mode.manual:
                    wp = new WebProxy(url, port);
                    break;
                default:
                    return null;
            }
            // The bypass and credential settings apply only to the ie and manual modes, because
            // off has already returned.
            wp.BypassProxyOnLocal = BypassProxyOnLocal;
            switch (credentials_mode)
            {
                case ts_proxy_credentials.load_default:
                    wp.UseDefaultCredentials = true;
                    break;
                case ts_proxy_credentials.manual:
                    wp.Credentials = credentials;
                    break;
            }
            return wp;
        }

        /// <summary>
        /// True when an HTTP request through this proxy gets an answer (any status). Without a
        /// test address the [Proxy] test_url setting is used.
        /// </summary>
        public bool test_http(string test_url = null)
        {
            try
            {
                _proxy = null;
                // The test address falls back to test_url, read here without a file argument; the
                // timeout is 10 seconds.
                var req = (HttpWebRequest)WebRequest.Create(test_url ?? IniCommands.Read(section, "test_url", "http://127.0.0.1/"));
                req.Timeout = 10000;
                req.Proxy = Proxy;
                using (req.GetResponse())
                    return true;
            }
            catch (WebException ex)
            {
                // A WebException that carries a response means something answered with an error
                // status, such as 407 or 404, so the proxy path still counts as working. The
                // response is closed to release it.
                if (ex.Response != null)
                {
                    ex.Response.Close();
                    return true;
                }
                Console.WriteLine("EX test_http: " + ex.Message);
                return false;
            }
            catch (Exception ex)
            {
                Console.WriteLine("EX test_http: " + ex.Message);
                return false;
            }
        }
    }
}
