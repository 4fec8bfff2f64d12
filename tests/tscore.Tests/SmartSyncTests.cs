/*
 * Runs TS_SmartSync against a TestDatabase and test devices on 127.0.0.1. It checks clocking
 * download from two device families, the user upload queue, skipping an unreachable device, a
 * USB-disk record import, the one-PC lock and the saved settings. xUnit creates a new instance per
 * test, so the constructor repoints the static connection string, folders, ini path and
 * application (PCTOKEN "PC-A"), and Dispose removes the temp folder and the clocking files.
 * Devices get their rows through AddDevice and are built from them with TS_Device.FromID. Clocking
 * files are handed over through environment variables set by Clockings, and Records renders
 * ts_records as comparable strings.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using CModule;
using CModule.Devices;
using TestSupport;
using ToolKit;
using tscore;
using Xunit;

namespace tscore.Tests
{
    /// <summary>
    /// SmartSync on a fresh database with the ZK and CV stand-ins of stubs/ on 127.0.0.1: clockings
    /// downloaded from two families, the users' queue uploaded, an unreachable device, the one-PC
    /// lock and the settings.
    /// </summary>
    public class SmartSyncTests : IDisposable
    {
        private readonly TestDatabase db = new TestDatabase();
        private readonly string root = Path.Combine(Path.GetTempPath(), "ss_" + Guid.NewGuid().ToString("N"));
        /// <summary>
        /// Static, so ports keep rising across every test in the process and each device gets its
        /// own.
        /// </summary>
        private static int port = 42000;
        /// <summary>
        /// Names of the environment variables set by Clockings, cleared in Dispose.
        /// </summary>
        private readonly List<string> variables = new List<string>();

        public SmartSyncTests()
        {
            mysql.ConnectionString = db.ConnectionString;
            tsglobal.Folder = new TS_Folders(root);
            IniCommands.iniPath = tsglobal.Folder.App + "settings.ini";
            mdlComune.APP = new TS_Application { PCTOKEN = "PC-A" };
            tsglobal.Iapp = mdlComune.APP;
            // The device sockets are started once per process. Joining thZK waits for that start
            // to finish before any device is used.
            if (devices_shared.ZK == null)
            {
                devices_shared.init_devices_sockets();
                devices_shared.thZK.Join();
            }
            // The database's first department. User assigns idDept 1 and the queue test associates
            // department 1, so both rely on this row.
            mysql.Execute("INSERT INTO ts_depts (deptName, idUpDept) VALUES ('Azienda', 0)");
        }

        public void Dispose()
        {
            db.Dispose();
            Directory.Delete(root, true);
            foreach (string v in variables)
            {
                // Deletes the file the variable points to, then clears the variable so a later
                // test does not pick it up.
                File.Delete(Environment.GetEnvironmentVariable(v));
                Environment.SetEnvironmentVariable(v, null);
            }
        }

        private static IA_Device AddDevice(ts_devices model, int devNum, ts_connection_mode conn = ts_connection_mode.lan, int workMode = 0)
        {
            // Each row gets devKey '0', the loopback address and the next port. The model and
            // connection mode are stored as ints.
            int id = mysql.Execute_ReturnInsert("INSERT INTO ts_devices (devNum, devName, devType, devKey, connType, addr, port, workMode) VALUES (@n, @name, @t, '0', @c, '127.0.0.1', @p, @w)",
                devNum, "dev " + devNum, (int)model, (int)conn, ++port, workMode);
            return TS_Device.FromID(id);
        }

        /// <summary>
        /// Writes the lines to a temp file and stores its path in the named variable. Each line is
        /// an id or card, a time and an action.
        /// </summary>
        private void Clockings(string variable, params string[] lines)
        {
            variables.Add(variable);
            string path = Path.GetTempFileName();
            File.WriteAllLines(path, lines);
            Environment.SetEnvironmentVariable(variable, path);
        }

        private static TS_User User(int number, string card)
        {
            // Saving must succeed; the detailed result is not checked.
            var u = new TS_User { idUser = number, Cognome = "U" + number, Card = card, idDept = 1 };
            UserSaveResult r;
            Assert.True(u.Save(out r));
            return u;
        }

        private static void Associate(int id, AreaTreeObjectType type, int target, AssociationType assoc)
        {
            mysql.Execute("INSERT INTO ts_areadev_associations (ada_areadev_id, ada_areadev_type, ada_target_id, ada_target_type) VALUES (@1, @2, @3, @4)", id, (int)type, target, (int)assoc);
        }

        private static List<string> Records()
        {
            // Rows are ordered by device and then time and rendered as "idUser yyyy-MM-dd HH:mm
            // logAction deviceNum", so expected lists compare directly.
            return mysql.FillDT("SELECT idUser, logTime, logAction, deviceNum FROM ts_records ORDER BY deviceNum, logTime").Rows.Cast<DataRow>()
                .Select(r => string.Format("{0} {1:yyyy-MM-dd HH:mm} {2} {3}", r["idUser"], r["logTime"], r["logAction"], r["deviceNum"])).ToList();
        }

        [Fact]
        public void Download_from_two_families_writes_each_clocking_once_with_the_device_direction()
        {
            Clockings("ZK_STANDIN_RECORDS", "7,2026-12-01 08:00:00,0", "7,2026-12-01 17:00:00,1");
            Clockings("CV_STANDIN_RECORDS", "12345678,2026-12-02 09:00:00,0");
            IA_Device zk = AddDevice(ts_devices.ZK_i980, 1, workMode: 2);   // forced to exit
            IA_Device cv = AddDevice(ts_devices.CV_M3, 2);
            // The CV device is given user 7 with a card before the download, so its clocking is
            // stored under user 7.
            Assert.True(cv.Connect(false, false));
            bool stop = false;
            Assert.True(cv.SetUsers(new List<CTS_User> { User(7, "305419896") }, ref stop).Success);
            cv.Disconnect();

            TS_SmartSync ss = mdlComune.APP.Services.SmartSync;
            var phases = new List<DownloadRecord_Action>();
            int ended = 0;
            ss.DownloadProgress += (a, n, name) => { lock (phases) phases.Add(a); };
            ss.DownloadEnded += () => ended++;
            // Both ZK clockings are stored with action 1 because device 1's workMode 2 forces
            // exits, whatever the line says.
            var expected = new List<string> { "7 2026-12-01 08:00 1 1", "7 2026-12-01 17:00 1 1", "7 2026-12-02 09:00 4 2" };

            ss.Run(ESyncAction.DownloadRecords, new[] { zk, cv });
            Assert.Equal(expected, Records());
            // Counted after the first run only: GetAverage and WriteRecords were each reported
            // three times.
            Assert.Equal(new[] { 3, 3 }, new[] { phases.Count(p => p == DownloadRecord_Action.GetAverage), phases.Count(p => p == DownloadRecord_Action.WriteRecords) });

            // the clockings are still on the terminals: a second run writes nothing new
            ss.Run(ESyncAction.DownloadRecords, new[] { zk, cv });
            // The repeat adds no duplicate. DownloadEnded fired once per Run, the sync is idle
            // again and the device queue table is empty.
            Assert.Equal(expected, Records());
            Assert.Equal(2, ended);
            Assert.False(ss.IsDownloading);
            Assert.Null(mysql.Scalar("SELECT idDevice FROM ts_devices_queue"));
        }

        [Fact]
        public void An_unreachable_device_is_reported_and_skipped()
        {
            Clockings("CV_STANDIN_RECORDS", "00ABCDEF,2026-12-03 10:00:00,0");
            // The device on a serial connection is the one that cannot be reached.
            IA_Device serial = AddDevice(ts_devices.ZK_i980, 1, ts_connection_mode.Serial_Rs232);
            IA_Device cv = AddDevice(ts_devices.CV_M3, 2);
            var events = new List<DeviceStatusReport>();
            serial.ReportStatus += (s, e) => { lock (events) events.Add((DeviceStatusReport)e.data[0]); };

            mdlComune.APP.Services.SmartSync.Run(ESyncAction.DownloadData, new[] { serial, cv });

            // The failing device reports ConnectionError and never ActionCompleted. The CV device
            // is still processed, and its unknown card is stored with idUser 0.
            Assert.Contains(DeviceStatusReport.ConnectionError, events);
            Assert.DoesNotContain(DeviceStatusReport.ActionCompleted, events);
            Assert.Equal(new List<string> { "0 2026-12-03 10:00 4 2" }, Records());
            Assert.Null(mysql.Scalar("SELECT idDevice FROM ts_devices_queue"));
        }

        [Fact]
        public void Queued_user_changes_are_uploaded_and_leave_the_queue()
        {
            TS_User anna = User(7, "305419896"), bruno = User(8, "11");
            IA_Device zk = AddDevice(ts_devices.ZK_i980, 1);
            IA_Device cv = AddDevice(ts_devices.CV_M3, 2);
            // the main area gives its department to every device; the CV device excludes Bruno
            Associate(0, AreaTreeObjectType.area, 1, AssociationType.Department);
            // An ExclUser association removes Bruno from the CV device only.
            Associate(cv.idDevice, AreaTreeObjectType.device, bruno.id, AssociationType.ExclUser);
            // the ZK device still holds a user no longer given to it
            mysql.Execute("INSERT INTO ts_devices_users (idDevice, nUser, userHash) VALUES (@d, 99, 'x')", zk.idDevice);
            var devices = new List<IA_Device> { zk, cv };

            Dictionary<int, List<QueueAction>> queue;
            using (var cn = mysql.NewCN())
                queue = Smart_Data.GetQueueActionsDictionary(cn, devices);
            // The queue compares the associations with ts_devices_users. ZK gets both users plus a
            // DeleteUser for the stale user 99, while CV gets only Anna. The ZK entries are sorted
            // so that their order does not matter.
            Assert.Equal(new[] { "7 InsertUser", "8 InsertUser", "99 DeleteUser" }, queue[zk.idDevice].Select(a => a.nUser + " " + a.Action).OrderBy(x => x));
            Assert.Equal(new[] { "7 InsertUser" }, queue[cv.idDevice].Select(a => a.nUser + " " + a.Action));

            mdlComune.APP.Services.SmartSync.Run(ESyncAction.UploadUsers, devices);

            using (var cn = mysql.NewCN())
                Assert.Empty(Smart_Data.GetQueueActionsDictionary(cn, devices));
            Assert.Equal(new[] { zk.idDevice + ":7", zk.idDevice + ":8", cv.idDevice + ":7" },
                mysql.FillDT("SELECT idDevice, nUser FROM ts_devices_users ORDER BY idDevice, nUser").Rows.Cast<DataRow>().Select(r => r["idDevice"] + ":" + r["nUser"]));
            Assert.True(zk.Connect(false, false) && zk.GetInfo());
            bool stop = false;
            // Reading the ZK device back confirms that users 7 and 8 reached it.
            Assert.Equal(new[] { 7, 8 }, zk.GetUsers(ref stop).Select(u => u.idUser).OrderBy(i => i));
            zk.Disconnect();
            Assert.Null(mysql.Scalar("SELECT idDevice FROM ts_devices_queue"));
        }

        [Fact]
        public void A_USB_disk_import_creates_the_unknown_users_and_skips_stored_clockings()
        {
            // Lets the import create user 55, who does not exist yet.
            mdlComune.APP.Advanced.Users_AutoCreate = true;
            Func<int, TS_Record> rec = h => new TS_Record { idUser = 55, logTime = new DateTime(2026, 12, 4, h, 0, 0), deviceNum = 3 };
            // The third record duplicates the first.
            var list = new List<TS_Record> { rec(8), rec(12), rec(8) };

            RecordResult first = mdlComune.APP.Services.SmartSync.ScriviRecord(list, null, true, null);
            RecordResult again = mdlComune.APP.Services.SmartSync.ScriviRecord(list, null, true, null);

            // The first call stores two records, dropping the duplicate in the list, and creates
            // one user. The repeat finds everything already stored.
            Assert.Equal(new[] { 2, 1, 0, 0 }, new[] { first.newRecords, first.newUsers, again.newRecords, again.newUsers });
            Assert.True(CTS_User.CheckUserExists(55));
            // A null list reports command_failed instead of throwing.
            Assert.True(mdlComune.APP.Services.SmartSync.ScriviRecord(null, null, false, null).command_failed);
        }

        [Fact]
        public void Only_one_PC_runs_SmartSync_until_its_turn_grows_old()
        {
            // No background actions, so RunCycle deals only with the PC turn.
            var a = new TS_SmartSync { BackgroundActions = ESyncAction.None };
            var b = new TS_SmartSync { BackgroundActions = ESyncAction.None };
            Assert.True(a.RunCycle());
            Assert.True(a.State.HasFlag(ESmartSyncState.Initialized));

            // PCTOKEN is global, so switching it makes b run as a second PC. While PC-A's turn is
            // recent, b is refused and stays uninitialized.
            mdlComune.APP.PCTOKEN = "PC-B";
            Assert.False(b.RunCycle());
            Assert.False(b.State.HasFlag(ESmartSyncState.Initialized));

            // Backdating PC-A's time by 200 seconds makes its turn old enough for b to take over.
            // Afterwards only PC-B holds an Action 3 row.
            mysql.Execute("UPDATE ts_loginstatus SET logTime = NOW() - INTERVAL 200 SECOND WHERE id_pc = 'PC-A'");
            Assert.True(b.RunCycle());
            Assert.Equal("PC-B", mysql.Scalar("SELECT GROUP_CONCAT(id_pc) FROM ts_loginstatus WHERE Action = 3"));
        }

        [Fact]
        public void Settings_are_saved_and_read_back_and_reach_the_drivers()
        {
            var ss = new TS_SmartSync { Logger = true, Delay = 90, ClearAfter = 10, Clear = true, BackgroundActions = ESyncAction.ClockData | ESyncAction.UserData };
            ss.Save();
            // Save also updates the application's shortcut value, which is derived rather than
            // copied: ClearAfter 10 with Clear on gives 50.
            Assert.Equal(50, mdlComune.APP.shortcut_smartsync_clearafter);

            var back = new TS_SmartSync();
            back.Load();
            // All five settings read back as saved.
            Assert.Equal(new object[] { true, 90, 10, true, ESyncAction.ClockData | ESyncAction.UserData },
                new object[] { back.Logger, back.Delay, back.ClearAfter, back.Clear, back.BackgroundActions });
            back.Clear = false;
            back.Save();
            // With Clear off, the shortcut becomes int.MaxValue.
            Assert.Equal(int.MaxValue, mdlComune.APP.shortcut_smartsync_clearafter);
        }
    }
}
