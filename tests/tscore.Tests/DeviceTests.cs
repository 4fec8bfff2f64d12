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
    /// The device drivers against the SDK stand-ins of stubs/ on 127.0.0.1, on a fresh database:
    /// clocking download into ts_records, user upload and read-back, driver choice per model,
    /// the user queue of ts_devices_users and the save rules of TS_Record.
    /// </summary>
    public class DeviceTests : IDisposable
    {
        /// <summary>
        /// A new database per test instance; Dispose drops it, so rows written by one test never
        /// reach another.
        /// </summary>
        private readonly TestDatabase db = new TestDatabase();
        private readonly TS_Application app = new TS_Application();
        /// <summary>
        /// Static, so it keeps counting across test instances: AddDevice pre-increments it, giving
        /// 41001 to the first row in the process and a port never used before to each later one.
        /// </summary>
        private static int port = 41000;

        public DeviceTests()
        {
            // Set before any driver or helper touches the database, since every mysql call in
            // these tests uses this connection string.
            mysql.ConnectionString = db.ConnectionString;
            tsglobal.Iapp = app;
            // no worker left by an earlier SmartSync run: these downloads run on their own
            tsglobal.bgDownload_ZK = tsglobal.bgDownload_AV = tsglobal.bgDownload_AV_old = null;
            // ZK stays set after the first initialisation, so the sockets are opened only once per
            // process; Join waits for thZK to finish before any test connects.
            if (devices_shared.ZK == null)
            {
                devices_shared.init_devices_sockets();
                devices_shared.thZK.Join();
            }
        }

        public void Dispose()
        {
            db.Dispose();
            // Both variables are cleared even when a test set only one; GetEnvironmentVariable
            // gives null for the one never set, and then there is no file to delete.
            foreach (string v in new[] { "ZK_STANDIN_RECORDS", "AV_STANDIN_RECORDS" })
            {
                string path = Environment.GetEnvironmentVariable(v);
                if (path != null)
                    File.Delete(path);
                Environment.SetEnvironmentVariable(v, null);
            }
        }

        /// <summary>A ts_devices row on 127.0.0.1 with a port no other test used (a new terminal).</summary>
        private static IA_Device AddDevice(ts_devices model, int devNum = 1, string addr = "127.0.0.1")
        {
            // ++port runs before the insert, so this row gets a port no earlier row had; devNum
            // becomes deviceNum on the downloaded clockings.
            int id = mysql.Execute_ReturnInsert("INSERT INTO ts_devices (devNum, devName, devType, connType, addr, port) VALUES (@n, @name, @t, @c, @a, @p)",
                devNum, "dev " + devNum, (int)model, (int)ts_connection_mode.lan, addr, ++port);
            // FromID picks the driver class from devType, as
            // FromDR_builds_the_driver_of_each_model_and_the_SDK_drivers_connect checks, and
            // throws NotImplementedException for a type with no driver.
            return TS_Device.FromID(id);
        }

        /// <summary>The clockings file the stand-in named by variable loads when a terminal is first connected.</summary>
        private static void Clockings(string variable, params string[] lines)
        {
            // GetTempFileName creates the file on disk; Dispose deletes it through the variable
            // that names it.
            string path = Path.GetTempFileName();
            File.WriteAllLines(path, lines);
            Environment.SetEnvironmentVariable(variable, path);
        }

        private static List<object[]> Records()
        {
            // ToInt turns the columns into plain ints so rows compare equal to the int literals in
            // the expected arrays; ordering by logTime fixes the order of those arrays.
            return mysql.FillDT("SELECT idUser, logTime, logAction, deviceNum FROM ts_records ORDER BY logTime").Rows.Cast<DataRow>()
                .Select(r => new object[] { r["idUser"].ToInt(), (DateTime)r["logTime"], r["logAction"].ToInt(), r["deviceNum"].ToInt() }).ToList();
        }

        [Theory]
        [InlineData(ts_devices.i980, "ZK_STANDIN_RECORDS")]
        [InlineData(ts_devices.M6, "AV_STANDIN_RECORDS")]
        [InlineData(ts_devices.i955, "AV_STANDIN_RECORDS")]
        public void Clockings_download_into_ts_records_and_SmartSync_empties_the_terminal(ts_devices model, string variable)
        {
            // The first line is a header starting with #, then one clocking per line as user, time
            // and direction.
            Clockings(variable, "# user,time,direction", "5,2024-03-01 08:00:00,0", "5,2024-03-01 17:00:00,1");
            // The threshold is 2 and two clockings are downloaded, so the test expects the
            // terminal's record count to fall to 0 afterwards.
            app.shortcut_smartsync_clearafter = 2;
            IA_Device d = AddDevice(model, 4);
            Assert.True(d.Connect(false, false));

            List<TS_Record> got = d.GetRecords("", true);
            // SQLInsert returns true for each of the two clockings, as neither is already stored.
            using (var cn = mysql.NewCN())
                Assert.All(got, r => Assert.True(r.SQLInsert(cn, false, true)));

            // both clockings kept and the threshold reached: the terminal memory is emptied
            Assert.Equal(new[] { new object[] { 5, new DateTime(2024, 3, 1, 8, 0, 0), 0, 4 }, new object[] { 5, new DateTime(2024, 3, 1, 17, 0, 0), 1, 4 } }, Records());
            // GetRecordsCount refreshes d.info.iRec from the terminal, which the next line reads.
            Assert.True(d.GetRecordsCount());
            Assert.Equal(0, d.info.iRec);
            d.Disconnect();
        }

        [Fact]
        public void ZK_clockings_keep_the_verify_mode_each_was_read_with()
        {
            // verify 1 fingerprint, 15 face
            Clockings("ZK_STANDIN_RECORDS", "6,2024-03-03 08:00:00,0,1", "6,2024-03-03 09:00:00,1,1", "6,2024-03-03 10:00:00,0,15", "6,2024-03-03 11:00:00,1,1");
            // popola_Dictionary runs before the download; the expected modes show verify 1 read as
            // logMode 3 and verify 15 as logMode 4.
            mdlComune.popola_Dictionary();
            IA_Device d = AddDevice(ts_devices.i980);
            Assert.True(d.Connect(false, false));
            Assert.Equal(new[] { 3, 3, 4, 3 }, d.GetRecords("", true).Select(r => r.logMode));
        }

        [Fact]
        public void A_clocking_of_no_user_is_dropped_and_keeps_the_terminal_memory()
        {
            // Of two clockings, only the one with user 8 is returned; with threshold 1, the test
            // expects the terminal to still hold both.
            Clockings("AV_STANDIN_RECORDS", "8,2024-03-02 08:00:00,0", "0,2024-03-02 09:00:00,0");
            app.shortcut_smartsync_clearafter = 1;
            IA_Device d = AddDevice(ts_devices.M3P);
            Assert.True(d.Connect(false, false));
            Assert.Equal(8, d.GetRecords("", true).Single().idUser);
            Assert.True(d.GetRecordsCount());
            Assert.Equal(2, d.info.iRec);
        }

        [Fact]
        public void FromDR_builds_the_driver_of_each_model_and_the_SDK_drivers_connect()
        {
            // Maps each driver class to the models it must be built for; the loop below adds one
            // ts_devices row per model.
            var expected = new Dictionary<Type, ts_devices[]>
            {
                { typeof(ZK_Device), devices_shared.devList_ZK },
                { typeof(AVOld_Device), devices_shared.devList_AV },
                { typeof(AVCom_Device), devices_shared.devList_AVCom },
                { typeof(CV_Device), devices_shared.devList_CV },
                { typeof(CMI_Device), devices_shared.devList_CMI },
                { typeof(LLKM_Device), devices_shared.devList_LLKM }
            };
            foreach (var e in expected)
                foreach (ts_devices model in e.Value)
                    AddDevice(model);

            List<IA_Device> devices;
            using (var cn = mysql.NewCN())
                devices = tsglobal.GetDevices(cn);
            // One driver per inserted row, so the count is the sum of all model lists.
            Assert.Equal(expected.Values.Sum(v => v.Length), devices.Count);
            foreach (IA_Device d in devices)
            {
                Assert.Contains(d.devType, expected[d.GetType()]);
                // the iris terminal is a program of its own (not started here); QVisio is reached through the cloud only
                if (d is CMI_Device)
                    continue;
                // Every other driver is expected to connect except LLKM_Device, whose Connect must
                // return false.
                Assert.Equal(!(d is LLKM_Device), d.Connect(false, false));
                d.Disconnect();
            }
            // Drivers of the i910 and of the M6 share the process-wide SDK objects: the old one
            // for the i910 and the new one for the M6.
            Assert.Same(devices_shared.AV_old, ((AVOld_Device)devices.First(d => d.devType == ts_devices.i910)).AV);
            Assert.Same(devices_shared.AV_New, ((AVOld_Device)devices.First(d => d.devType == ts_devices.M6)).AV);

            Assert.False(AddDevice(ts_devices.i980, 2, "127.0.0.2").Connect(false, false));
            mysql.Execute("UPDATE ts_devices SET devType = 0");
            // With devType 0 on every row, FromID finds no driver for the first device and throws.
            Assert.Throws<NotImplementedException>(() => TS_Device.FromID(devices[0].idDevice));
        }

        [Theory]
        [InlineData(ts_devices.i985, bioType.ZK_FP, "4F4B", 23)]
        [InlineData(ts_devices.M6, bioType.AV_FP, "0A0B0C", 64)]
        [InlineData(ts_devices.i955, bioType.AV_FP, "0A0B0C", 12)]
        public void Users_and_fingerprints_are_uploaded_read_back_and_deleted(ts_devices model, bioType fp, string template, int nameLen)
        {
            app.Advanced.PersonalInfo_use = true;
            // The 36-character name checks truncation: nameLen 23 keeps "Rossi Anna Maria Lucia "
            // and Trim drops the trailing space, nameLen 12 keeps "Rossi Anna M", and 64 exceeds
            // the length, so Math.Min keeps the whole name.
            var u = new CTS_User { idUser = 7, Username = "Rossi Anna Maria Lucia Bianchi Verdi", Card = "123456", Pwd = "1234", isAdmin = true, tzGroup = 1 };
            UserSaveResult r;
            Assert.True(u.Save(out r));
            // The fingerprint index differs by SDK: 0 for the ZK template and 1 for the AV one.
            int index = fp == bioType.ZK_FP ? 0 : 1;
            Assert.True(new bioInfo { idUser = 7, bioType = fp, bioIndex = index, sData1 = "FFFF", nData1 = 2 }.Save());
            // the same user, type and finger overwrite the row
            Assert.True(new bioInfo { idUser = 7, bioType = fp, bioIndex = index, sData1 = template, nData1 = template.Length / 2, nData2 = 1 }.Save());
            // The overwrite sets nData1 to half the hex length, 2 for "4F4B" and 3 for "0A0B0C".
            // Only one row remains, and the device later returns the second template.
            Assert.Single(u.GetBio());

            IA_Device d = AddDevice(model);
            Assert.True(d.Connect(false, false));
            bool stop = false;
            Assert.True(d.SetUsers(new List<CTS_User> { u }, ref stop).Success);
            // GetInfo is asserted after the upload and before reading the users back.
            Assert.True(d.GetInfo());

            CTS_User back = d.GetUsers(ref stop).Single();
            Assert.Equal(new object[] { 7, u.Username.Substring(0, Math.Min(nameLen, u.Username.Length)).Trim(), "123456", "1234", true, 1 },
                new object[] { back.idUser, back.Username, back.Card, back.Pwd, back.isAdmin, back.tzGroup });
            bioInfo b = d.GetBiometricData(7).Single();
            Assert.Equal(new object[] { fp, index, template }, new object[] { b.bioType, b.bioIndex, b.sData1 });

            Assert.True(d.DelUsers(new List<CTS_User> { u }, ref stop).Success);
            // After DelUsers the terminal returns no users at all.
            Assert.Empty(d.GetUsers(ref stop));
        }

        [Fact]
        public void CV_users_keep_their_PIN_and_one_with_neither_card_nor_PIN_is_not_counted_as_sent()
        {
            IA_Device d = AddDevice(ts_devices.M3);
            Assert.True(d.Connect(false, false));
            bool stop = false;
            var users = new List<CTS_User> { new CTS_User { idUser = 7, Username = "Rossi", Card = "123456", Pwd = "1234" }, new CTS_User { idUser = 8, Username = "Verdi" } };
            // Of two users, only user 7, with card and PIN, counts as sent; user 8 has neither.
            Assert.Equal(1, d.SetUsers(users, ref stop).CountSuccess);
            CTS_User back = d.GetUsers(ref stop).Single();
            Assert.Equal(new object[] { 7, "123456", "1234" }, new object[] { back.idUser, back.Card, back.Pwd });
        }

        [Fact]
        public void Queue_actions_bring_the_device_users_in_line_with_the_enabled_users()
        {
            foreach (int n in new[] { 1, 2 })
            {
                UserSaveResult r;
                // Users 1 and 2 are saved in ts_users, so both appear in the list built for the
                // queue.
                Assert.True(new CTS_User { idUser = n, Cognome = "User" + n }.Save(out r));
            }
            IA_Device d = AddDevice(ts_devices.i980);
            using (var cn = mysql.NewCN())
            {
                // on the device: user 1 with an old name, user 9 that is no longer in the list
                QueueAction.Update(cn, new CTS_User { idUser = 1, Cognome = "Old" }, d.idDevice);
                QueueAction.Update(cn, new CTS_User { idUser = 9, Cognome = "Gone" }, d.idDevice);
                // A dictionary keyed by user id, holding users 1 and 2 here.
                Dictionary<int, CTS_User> users = QueueAction.GetCTSUserListForQueue(cn, false);

                // Compares what ts_devices_users says the device holds with the user list; the
                // assertion fixes the order as update of 1, delete of 9, then insert of 2.
                List<QueueAction> actions = devices_shared.CreateDeviceQueueActions(d, devices_shared.GetCurrentDeviceUsers(cn, d.idDevice), users);
                Assert.Equal(new[] { "1 UpdateUser", "9 DeleteUser", "2 InsertUser" }, actions.Select(a => a.nUser + " " + a.Action));
                foreach (QueueAction a in actions)
                    a.Save(cn, users.ContainsKey(a.nUser) ? users[a.nUser] : new CTS_User { idUser = a.nUser });

                Dictionary<int, UserForQueue> now = devices_shared.GetCurrentDeviceUsers(cn, d.idDevice);
                Assert.Equal(new[] { 1, 2 }, now.Keys.OrderBy(k => k));
                // The stored data_hash equals the user's UserHash, so the next comparison finds
                // nothing to do.
                Assert.Equal(users[2].UserHash, now[2].data_hash);
                Assert.Empty(devices_shared.CreateDeviceQueueActions(d, now, users));

                // Without a device id, Clear returns false; with the device id it does clear, and
                // the device ends up with no users.
                Assert.False(QueueAction.Clear(cn));
                Assert.True(QueueAction.Clear(cn, idDevice: d.idDevice));
                Assert.Empty(devices_shared.GetCurrentDeviceUsers(cn, d.idDevice));
            }
        }

        [Fact]
        public void Records_refuse_duplicates_keep_shadows_and_history()
        {
            var t = new DateTime(2024, 3, 1, 8, 0, 0);
            using (var cn = mysql.NewCN())
            {
                var rec = new TS_Record { idUser = 5, logTime = t, deviceNum = 1 };
                Assert.True(rec.SQLInsert(cn, false, true));
                // Same user and time as a stored record, with the second argument false: refused
                // as a duplicate.
                Assert.False(new TS_Record { idUser = 5, logTime = t }.SQLInsert(cn, false, true));
                // With the second argument true the same clocking is accepted, and
                // ts_records_shadow then holds the idLog of the first record.
                Assert.True(new TS_Record { idUser = 5, logTime = t }.SQLInsert(cn, true, true));
                Assert.Equal(rec.idLog, mysql.Scalar<int>("SELECT idLog FROM ts_records_shadow"));

                Assert.True(new TS_Record { idUser = 5, logTime = t.AddHours(9), logAction = ts_directions.Exit }.SQLInsert(cn, false, true));
                rec.logTime = t.AddHours(1);
                // SQLUpdate with editor 3 moves the record to 09:00; the history row for that
                // editor keeps the old 08:00 time.
                Assert.True(rec.SQLUpdate(cn, 3));
                // The first row by time must be the moved record, still with logAction 0 and
                // deviceNum 1.
                Assert.Equal(new object[] { 5, t.AddHours(1), 0, 1 }, Records().First());
                Assert.Equal(t, mysql.Scalar<DateTime>("SELECT logTime FROM ts_records_history WHERE idLog = @id AND editBy = 3", rec.idLog));
            }
        }
    }
}
