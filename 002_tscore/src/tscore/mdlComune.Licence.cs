using System;
using System.IO;
using System.Net;
using System.Security.Cryptography;
using System.Text;
using ToolKit;
using static CModule.tsglobal;

namespace tscore
{
    /// <summary>
    /// The PC token and the .tsd files that hold the licence state (tok, ols, t005, mvc): each one is
    /// kept in the application folder and mirrored in the identity folder, so that deleting the
    /// application folder neither resets the trial nor the offline starts.
    /// </summary>
    public static partial class mdlComune
    {
        /// <summary>Identity folder (as frmAttiva names it): the mirror of the .tsd files and the PC token.</summary>
        public static string IdentityFolder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "SystemSpooling", "Identity") + Path.DirectorySeparatorChar;

        /// <summary>The .tsd files kept in step with the identity folder at start-up.</summary>
        private static readonly string[] tsd_files = { "tok.tsd", "ols.tsd", "t005.tsd", "mvc.tsd" };

        /// <summary>The stored PC token (digits), "" when this PC has none yet.</summary>
        public static string token
        {
            get
            {
                string stored = APP.fromAES(common.FileRead(IdentityFolder + cryption("token")));
                return stored != null && stored.IsNumeric() ? stored : "";
            }
        }

        /// <summary>Makes a new random PC token of 12 digits and stores it in the identity folder.</summary>
        public static void set_token()
        {
            byte[] rnd = new byte[12];
            using (RNGCryptoServiceProvider rng = new RNGCryptoServiceProvider())
            {
                rng.GetBytes(rnd);
            }

            StringBuilder sb = new StringBuilder();
            foreach (byte b in rnd)
            {
                sb.Append((b % 10).ToString());
            }

            if (sb[0] == '0')
            {
                sb[0] = '1';
            }

            Directory.CreateDirectory(IdentityFolder);
            common.FileWrite(IdentityFolder + cryption("token"), APP.toAES(sb.ToString()), false, false);
        }

        /// <summary>
        /// Keeps folder+file and its mirror in the identity folder in step: the application copy wins;
        /// a missing one comes back from the mirror; when both are missing and default_content is
        /// given, both are written with it.
        /// </summary>
        public static void syncTSD(string folder, string file, string default_content)
        {
            try
            {
                string app_file = folder + file;
                string id_file = IdentityFolder + cryption(file);

                Directory.CreateDirectory(IdentityFolder);

                if (File.Exists(app_file))
                {
                    File.Copy(app_file, id_file, true);
                }
                else if (File.Exists(id_file))
                {
                    File.Copy(id_file, app_file, true);
                }
                else if (!string.IsNullOrEmpty(default_content))
                {
                    common.FileWrite(app_file, APP.toAES(default_content), false, false);
                    File.Copy(app_file, id_file, true);
                }
            }
            catch (Exception ex)
            {
                WriteLog("Ex[syncTSD " + file + "]: " + ex.Message, false);
            }
        }

        /// <summary>Brings every licence .tsd file of the application folder in step with the identity folder.</summary>
        public static void init_TSD()
        {
            foreach (string f in tsd_files)
            {
                syncTSD(Folder.App, f, "");
            }
        }

        /// <summary>Renames the .tsf files of earlier versions to .tsd (an existing .tsd wins).</summary>
        public static void TSFtoTSD()
        {
            foreach (string f in tsd_files)
            {
                string tsf = Folder.App + Path.ChangeExtension(f, ".tsf");
                try
                {
                    if (!File.Exists(tsf))
                    {
                        continue;
                    }

                    if (File.Exists(Folder.App + f))
                    {
                        File.Delete(tsf);
                    }
                    else
                    {
                        File.Move(tsf, Folder.App + f);
                    }
                }
                catch (Exception ex)
                {
                    WriteLog("Ex[TSFtoTSD " + tsf + "]: " + ex.Message, false);
                }
            }
        }

        /// <summary>The name a file takes in the identity folder.</summary>
        public static string cryption(string name)
        {
            return common.SimpleMD5(name);
        }

        /// <summary>True when the key typed in a licence box must be dropped: only digits and control keys pass.</summary>
        public static bool TrapKey(int key_ascii)
        {
            return !(key_ascii < 32 || (key_ascii >= '0' && key_ascii <= '9'));
        }

        /// <summary>True when the key typed in a module key box must be dropped: only hex digits and control keys pass.</summary>
        public static bool HexTrapKey(char key)
        {
            return !(key < 32 || Uri.IsHexDigit(key));
        }

        /// <summary>GET of url+parameters; "" when there is no answer.</summary>
        public static string InviaWeb(string url, string parameters = "", bool use_proxy = false)
        {
            try
            {
                using (WebClient client = new WebClient())
                {
                    if (use_proxy && APP.ProxyConf != null && APP.ProxyConf.Proxy != null)
                    {
                        client.Proxy = APP.ProxyConf.Proxy;
                    }

                    return (client.DownloadString(url + parameters) ?? "").Trim();
                }
            }
            catch (Exception ex)
            {
                Console.WriteLine("Ex[InviaWeb]: " + ex.Message);
                return "";
            }
        }

        /// <summary>The day's password of the web services (the same "p" mdlSupport sends).</summary>
        public static string WebPW()
        {
            return common.cryptNum(DateTime.Now.ToString("MMyyyydd"));
        }

        /// <summary>The text of the index-th &lt;tag&gt;...&lt;/tag&gt; of xml, or default_value.</summary>
        public static string checkXMLval(string tag, string xml, int index, string default_value)
        {
            if (string.IsNullOrEmpty(xml))
            {
                return default_value;
            }

            string open = "<" + tag + ">";
            string close = "</" + tag + ">";
            int start = -1;

            for (int i = 0; i <= index; i++)
            {
                start = xml.IndexOf(open, start + 1, StringComparison.Ordinal);
                if (start < 0)
                {
                    return default_value;
                }
            }

            int end = xml.IndexOf(close, start + open.Length, StringComparison.Ordinal);
            return end < 0 ? default_value : xml.Substring(start + open.Length, end - start - open.Length);
        }
    }
}

namespace CModule
{
    /// <summary>A JSON request to one of the web services; the answer goes in content ("" when there is none).</summary>
    public class SecureReq
    {
        public string url;
        public WebProxy proxy;
        public string content = "";

        public SecureReq(string url, WebProxy proxy)
        {
            this.url = url;
            this.proxy = proxy;
        }

        public void Receive(string json, bool throw_on_error)
        {
            content = "";
            try
            {
                HttpWebRequest request = (HttpWebRequest)WebRequest.Create(url);
                request.Method = "POST";
                request.ContentType = "application/json";
                request.Accept = "application/json";
                request.SetProxy(proxy);

                byte[] data = Encoding.UTF8.GetBytes(json ?? "");
                using (Stream rs = request.GetRequestStream())
                {
                    rs.Write(data, 0, data.Length);
                }

                using (WebResponse response = request.GetResponse())
                using (StreamReader sr = new StreamReader(response.GetResponseStream(), Encoding.UTF8))
                {
                    content = sr.ReadToEnd().Trim();
                }
            }
            catch (Exception ex)
            {
                Console.WriteLine("Ex[SecureReq " + url + "]: " + ex.Message);
                if (throw_on_error)
                {
                    throw;
                }
            }
        }
    }
}
