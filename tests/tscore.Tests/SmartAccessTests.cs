using System;
using System.Data;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using CModule;
using TestSupport;
using ToolKit;
using tscore;
using Xunit;

namespace tscore.Tests
{
    /// <summary>
    /// SmartAccess against a web-services stand-in of its own (stubs/WebServices, started here with
    /// the clockings file it loads), on a fresh database; the SmartAccess module state is set here.
    /// </summary>
    public class SmartAccessTests : IDisposable
    {
        private readonly TestDatabase db = new TestDatabase();
        private readonly string root = Path.Combine(Path.GetTempPath(), "sa_" + Guid.NewGuid().ToString("N"));
        /// <summary>
        /// Stays null in a test that never calls StartCloud, which is why Dispose checks it.
        /// </summary>
        private Process cloud;

        public SmartAccessTests()
        {
            mysql.ConnectionString = db.ConnectionString;
            tsglobal.Folder = new TS_Folders(root);
            IniCommands.iniPath = tsglobal.Folder.App + "settings.ini";
            mdlComune.APP = new TS_Application { PCTOKEN = "PC-A" };
            mdlComune.APP.Account.id_online = 77;
        }

        public void Dispose()
        {
            if (cloud != null)
            {
                cloud.Kill();
                cloud.WaitForExit();
            }
            db.Dispose();
            Directory.Delete(root, true);
        }

        /// <summary>Starts the stand-in with these lines in its clockings file and points the settings at it.</summary>
        private void StartCloud(params string[] lines)
        {
            string file = Path.Combine(root, "cloud.txt");
            File.WriteAllLines(file, lines);
            var l = new TcpListener(IPAddress.Loopback, 0);
            l.Start();
            int port = ((IPEndPoint)l.LocalEndpoint).Port;
            l.Stop();

            string exe = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(TestDatabase.SchemaPath()), "../../../../stubs/WebServices/bin/Debug/net48/WebServices.exe"));
            // Runs under mono with the port as the only argument; the clockings file is passed
            // through the environment variable set next.
            var psi = new ProcessStartInfo("mono", "\"" + exe + "\" " + port) { UseShellExecute = false, RedirectStandardOutput = true };
            psi.EnvironmentVariables["SECURITY_CLOUD_RECORDS"] = file;
            cloud = Process.Start(psi);
            cloud.OutputDataReceived += (s, e) => { };
            cloud.BeginOutputReadLine();
            IniCommands.Write("WebServices", "Url", "http://127.0.0.1:" + port + "/");
            // Up to 100 connection attempts 100 ms apart, about 10 seconds, before giving up with
            // an exception.
            for (int i = 0; i < 100; i++)
            {
                try
                {
                    new TcpClient("127.0.0.1", port).Close();
                    return;
                }
                catch (SocketException)
                {
                    Thread.Sleep(100);
                }
            }
            throw new Exception("cloud stand-in did not start");
        }

        private static TS_SmartAccess ActiveService()
        {
            // Adds the SmartAccess_Pro licence to the application's module controller before
            // enabling the service.
            mdlComune.APP.Mods.mvc.licences.Add(new ModuleValidationController.licence { cod = mdlComune.APP.Mods.SmartAccess_Pro.Cod });
            var sa = mdlComune.APP.Services.SmartAccess;
            sa.Enabled = true;
            return sa;
        }

        private static int Gestito(int id)
        {
            // The pending row's handling state: 0 before handling, 1 once authorised, 2 once
            // rejected.
            return Convert.ToInt32(mysql.Scalar("SELECT gestito FROM ts_records_pending WHERE id = @id", id));
        }

        [Fact]
        public void Remote_clockings_pulled_authorised_rejected_and_restored()
        {
            // Two clockings of user 5; the second has empty coordinate, accuracy and note fields.
            StartCloud("record;5;2026-12-14 08:00:00;0;0;45.4642;9.1900;12.5;da casa",
                       "record;5;2026-12-14 17:30:00;1;0;;;;");
            var sa = ActiveService();
            Assert.True(sa.StartSession());
            // SetWorkCodes succeeds and resets the forced update flag.
            Assert.True(sa.SetWorkCodes() && !sa.force_update_workcodes);

            string token = sa.Session.session_token;
            mdlCloud.ts_web_record[] recs = sa.GetRecords(token);
            Assert.Equal(2, recs.Length);
            // stored as frmMain's thGet stores them, then cleared on the cloud
            foreach (var rec in recs)
            {
                // rec_id becomes the pending row's id, which Gestito reads.
                rec.rec_id = mysql.Execute_ReturnInsert("INSERT INTO ts_records_pending (idUser, logTime, logAction, logCode, logNote, logLatitude, logLongitude, logAccuracy) VALUES (@idUser, @logTime, @logAction, @logCode, @logNote, @logLatitude, @logLongitude, @logAccuracy)",
                    rec.rec_pro_usernumber, rec.rec_date_creation, rec.rec_direction, rec.rec_wrk_id, rec.rec_note, rec.rec_latitude, rec.rec_longitude, rec.rec_accuracy);
            }
            Assert.True(sa.ClearRecords(token));
            Assert.Empty(sa.GetRecords(token));

            Assert.True(recs[0].autorizza());
            // A clocking already authorised cannot be authorised twice.
            Assert.False(recs[0].autorizza());
            // Joins the stored clocking with its note and location rows by idLog.
            DataRow r = mysql.FillDT("SELECT r.*, e.logNote, g.latitude FROM ts_records r JOIN ts_records_extra e USING (idLog) JOIN ts_records_geoloc g USING (idLog)").Rows[0];
            Assert.Equal(new object[] { 5, new DateTime(2026, 12, 14, 8, 0, 0), 0, (int)TS_RecordMode.Cloud, "da casa", "45.4642" },
                new[] { r["idUser"], r["logTime"], r["logAction"], r["logMode"], r["logNote"], r["latitude"] });
            Assert.Equal(1, Gestito(recs[0].rec_id));
            // The second clocking had no coordinates, so it has no location.
            Assert.Null(recs[1].GetLocation());

            // Restoring needs a clocking that was handled first: it fails before the rejection,
            // and after it resets the state to 0.
            Assert.False(recs[1].ripristina());
            Assert.True(recs[1].rifiuta());
            Assert.Equal(2, Gestito(recs[1].rec_id));
            Assert.False(recs[1].autorizza());
            Assert.True(recs[1].ripristina());
            Assert.Equal(0, Gestito(recs[1].rec_id));
            // Only the authorised clocking reached ts_records.
            Assert.Equal(1L, mysql.Scalar("SELECT COUNT(*) FROM ts_records"));
        }

        [Fact]
        public void Remote_profile_created_and_read_back_with_its_rights()
        {
            StartCloud();
            var sa = ActiveService();
            var p = new mdlCloud.ts_web_profile { pro_acc_id = 77, pro_usernumber = 5, pro_username = "niccolò", pro_password = "pw1", pro_allow_geoloc = true, pro_allow_history = true };
            // Geolocation and history allowed, recording not: these options pack to 5.
            Assert.Equal(5, p.WriteOptionsToInt());
            // Each call sends the profile with the given command to the service's command URL with
            // debug=1 appended.
            Func<string, string> send = cmd => common.SendJson(new mdlCloud.TS_WebCall { ts_command = cmd, ts_profile = p }, sa.http_command + "&debug=1");
            Assert.Equal("1", send("set_profile"));

            var read = common.FromJson<mdlCloud.ts_web_profile[]>(send("get_all_profiles"));
            Assert.Single(read);
            read[0].ReadOptions();
            // The profile comes back with an id, state 1 and its name, but an empty password.
            Assert.True(read[0].pro_id > 0 && read[0].pro_state == 1 && read[0].pro_username == "niccolò" && read[0].pro_password == "");
            Assert.True(read[0].pro_allow_geoloc && !read[0].pro_allow_record && read[0].pro_allow_history);
        }

        [Fact]
        public void Session_refused_while_the_module_is_not_active()
        {
            StartCloud();
            var sa = mdlComune.APP.Services.SmartAccess;
            sa.Enabled = true;
            // Without the licence the service is not valid and no session starts.
            Assert.False(sa.valid || sa.StartSession() || sa.Session.session_valid);

            sa = ActiveService();
            sa.Enabled = false;
            // With the licence but disabled, the session is still refused.
            Assert.False(sa.StartSession());
            sa.Enabled = true;
            Assert.True(sa.StartSession() && sa.PingSession());
            sa.StopSession();
            // After StopSession the session is invalid, and SetWorkCodes fails.
            Assert.False(sa.Session.session_valid || sa.SetWorkCodes());

            sa.Valida = true;
            sa.Delay = 45;
            sa.Save();
            var loaded = new TS_SmartAccess();
            // A new instance reads the saved Enabled, Valida and Delay back from the settings.
            Assert.True(loaded.Enabled && loaded.Valida && loaded.Delay == 45);
        }
    }
}
