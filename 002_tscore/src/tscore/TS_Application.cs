using System;
using System.Drawing;
using System.Globalization;
using System.Reflection;
using System.Security;
using System.Windows.Forms;
using CModule;
using ToolKit;

namespace tscore
{
    /// <summary>
    /// The application object (mdlComune.APP): its settings, the objects the pages share and the
    /// helpers for versions, encrypted files, theme and names of days and months.
    /// Licence, modules, account and services are in TS_Application.Licence.cs.
    /// </summary>
    public partial class TS_Application : ITS_Application, IA_Application
    {
        private const string aes_key = "tscore.TS_Application";

        public Icon Icon;

        public bool Debug { get; set; }
        public bool Debug_Verbose { get; set; }
        public string PCTOKEN { get; set; } = "";

        public TS_Database Database = new TS_Database();
        public TS_Advanced Advanced = new TS_Advanced();
        public TS_DayNight DayNight { get; set; } = new TS_DayNight();
        public TS_TimeSettings TimeSettings = new TS_TimeSettings();
        public ts_proxy ProxyConf = new ts_proxy();

        /// <summary>The image list of the chosen theme (mdlComune.il_main_black or il_main_blue).</summary>
        public ImageList Theme;

        /// <summary>Language of the names the program writes ("it").</summary>
        public string Lang = "it";
        public CultureInfo CurrentLanguage = new CultureInfo("it-IT");

        /// <summary>The password of profile 0 (its stored hash); empty when it has none.</summary>
        public SecureString Password = mdlComune.ToSecure("");

        /// <summary>The period last chosen on the pages (from the first of this month to its end).</summary>
        public DateTime UILastPeriodStartSelected = new DateTime(DateTime.Today.Year, DateTime.Today.Month, 1);
        public DateTime UILastPeriodLastSelected = new DateTime(DateTime.Today.Year, DateTime.Today.Month, 1, 23, 59, 59).AddMonths(1).AddDays(-1);

        /// <summary>The operator profile logged in.</summary>
        public TS_Profile Profile;

        public bool shortcut_PersonalInfo_use
        {
            get { return Advanced.PersonalInfo_use; }
        }

        /// <summary>SmartSync's settings the device drivers read; set where SmartSync loads them.</summary>
        public int shortcut_smartsync_clearafter { get; set; }
        public bool shortcut_smartsync_logger { get; set; }

        /// <summary>The product's code at the web services.</summary>
        public string cod
        {
            get
            {
                var product = (AssemblyProductAttribute)Attribute.GetCustomAttribute(typeof(TS_Application).Assembly, typeof(AssemblyProductAttribute));
                return product == null ? "" : product.Product;
            }
        }

        /// <summary>
        /// Major*100 + Minor*10 + Build of this assembly's version ("100" for 1.0.0) when
        /// numeric, else "Major.Minor.Build".
        /// </summary>
        public string GetVersion(bool numeric = false)
        {
            Version v = typeof(TS_Application).Assembly.GetName().Version;
            if (numeric)
                return (v.Major * 100 + v.Minor * 10 + v.Build).ToString();
            return string.Format("{0}.{1}.{2}", v.Major, v.Minor, v.Build);
        }

        public string toAES(string text)
        {
            return toAES_static(text);
        }

        public string fromAES(string text)
        {
            return fromAES_static(text);
        }

        internal static string toAES_static(string text)
        {
            return common.AES_Encrypt(text ?? "", aes_key);
        }

        /// <summary>The decrypted text, or "" for an empty or unreadable one.</summary>
        internal static string fromAES_static(string text)
        {
            if (string.IsNullOrEmpty(text) || text.Trim().Length == 0)
                return "";
            return common.AES_Decrypt(text.Trim(), aes_key);
        }

        /// <summary>
        /// Reads the program's own settings from settings.ini once the folders exist. False when
        /// they can't be read.
        /// </summary>
        public bool Inizializza()
        {
            try
            {
                Lang = IniCommands.Read("misc", "lang", "it");
                CurrentLanguage = new CultureInfo(Lang == "en" ? "en-US" : "it-IT");
                if (tsglobal.Folder != null)
                    tsglobal.LogFile = tsglobal.Folder.App + "log.txt";
                tsglobal.WriteLog("Start " + GetVersion(false), false);
                return true;
            }
            catch (Exception ex)
            {
                Console.WriteLine("EX Inizializza: " + ex.Message);
                return false;
            }
        }

        /// <summary>Loads the settings kept in the database, once it is ready.</summary>
        public void Load()
        {
            using (var cn = mysql.NewCN())
            {
                Advanced.Load(cn);
                DayNight.Load(cn);
                TimeSettings.Load(cn);
                Password = mdlComune.ToSecure(mysql.Scalar(cn, "SELECT Val1 FROM ts_settings WHERE Cod = @Cod", TS_Advanced.cod_password)?.ToString() ?? "");
            }
        }

        public void GetProxy()
        {
            ProxyConf = ts_proxy.from_ini("");
        }

        /// <summary>The theme saved in settings.ini; black unless it is the blue one.</summary>
        public void GetTheme()
        {
            string tag = IniCommands.Read("misc", "theme", mdlComune.il_main_black?.Tag);
            Theme = mdlComune.il_main_blue != null && tag == Convert.ToString(mdlComune.il_main_blue.Tag) ? mdlComune.il_main_blue : mdlComune.il_main_black;
        }

        public bool SetTheme(ImageList theme)
        {
            if (theme == null || !IniCommands.Write("misc", "theme", theme.Tag))
                return false;
            Theme = theme;
            return true;
        }

        /// <summary>The day's name in the language, with a capital first letter ("Lunedì").</summary>
        public string WriteDay(DayOfWeek day, CultureInfo lang = null)
        {
            return Capital((lang ?? CurrentLanguage).DateTimeFormat.GetDayName(day), lang);
        }

        /// <summary>The month's name (1-12) in the language, with a capital first letter ("Gennaio").</summary>
        public string WriteMonth(int month, CultureInfo lang = null)
        {
            return Capital((lang ?? CurrentLanguage).DateTimeFormat.GetMonthName(month), lang);
        }

        private string Capital(string name, CultureInfo lang)
        {
            if (string.IsNullOrEmpty(name))
                return name;
            return char.ToUpper(name[0], lang ?? CurrentLanguage) + name.Substring(1);
        }

        /// <summary>True when debug messages are shown to the user.</summary>
        public bool Debug_talk()
        {
            return Debug || Debug_Verbose;
        }
    }
}
