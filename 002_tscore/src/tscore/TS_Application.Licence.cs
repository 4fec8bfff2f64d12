using System;
using System.Globalization;
using System.Windows.Forms;
using ToolKit;
using static CModule.tsglobal;
using static tscore.mdlComune;

namespace tscore
{
    /// <summary>Licence, free trial, modules and account of the application.</summary>
    public partial class TS_Application
    {
        /// <summary>Running on the free trial (set by frmAttiva's trial path only).</summary>
        public bool Demo = false;

        public UnlicensedTrial Unlicensed_Trial = new UnlicensedTrial();
        public TS_Modules Mods = new TS_Modules();
        public TS_Account Account = new TS_Account();

        public string Account_page
        {
            get { return mdlCloud.WebPage("account"); }
        }

        public string Help_page
        {
            get { return mdlCloud.WebPage("help"); }
        }

        /// <summary>The main window's title: program and version, the trial when running on it, the profile in use.</summary>
        public string updated_app_name
        {
            get
            {
                return Application.ProductName + " " + GetVersion(false) + (Demo ? " - versione dimostrativa" : "")
                    + (string.IsNullOrEmpty(Profile?.name) ? "" : " - " + Profile.name);
            }
        }

        /// <summary>
        /// The free trial of an unlicensed PC: t005.tsd holds its start date (yyyyMMdd + "001", written
        /// by frmAttiva); it lasts maxGiorni days from that date.
        /// </summary>
        public class UnlicensedTrial
        {
            public int maxGiorni = 30;

            /// <summary>The trial may be offered: its record is missing or readable.</summary>
            public bool startabile;
            public bool started;
            public bool expired;
            public int giorniTrialResidui;
            public DateTime? data_inizio;

            /// <summary>Reads the trial record (brought back from the identity folder when missing here).</summary>
            public void Check()
            {
                syncTSD(Folder.App, "t005.tsd", "");

                string record = common.FileRead(Folder.App + "t005.tsd");
                string entry = APP.fromAES(record) ?? "";
                DateTime start;

                data_inizio = null;
                started = record.Trim().Length > 0;

                if (!started)
                {
                    startabile = true;
                    expired = false;
                    giorniTrialResidui = maxGiorni;
                }
                else if (entry.Length == 11 && entry.EndsWith("001") && DateTime.TryParseExact(entry.Substring(0, 8), "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, out start))
                {
                    // A start date after today (the clock set back) ends the trial.
                    int passati = (DateTime.Today - start).Days;

                    data_inizio = start;
                    startabile = true;
                    giorniTrialResidui = passati < 0 ? 0 : Math.Max(0, maxGiorni - passati);
                    expired = giorniTrialResidui == 0;
                }
                else
                {
                    // A record that cannot be read offers no trial.
                    startabile = false;
                    expired = true;
                    giorniTrialResidui = 0;
                }
            }
        }
    }
}
