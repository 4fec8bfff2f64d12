/*
 * Covers the start-up application object against real MySQL databases and a temporary folder. It
 * checks database settings saved to and read from settings.ini, the server and schema check,
 * command-line switches, profile password hashing, schema update and restore from a compressed
 * dump. The constructor repoints the program's statics (tsglobal.Folder, IniCommands.iniPath and
 * mdlComune.APP) at a fresh folder before each test, and Dispose deletes that folder. Several
 * tests then call GetConnectionString to point the static mysql helper at their own TestDatabase.
 * This sharing is why the assembly disables parallel test runs.
 */
using System;
using System.Collections.ObjectModel;
using System.IO;
using CModule;
using MySql.Data.MySqlClient;
using TestSupport;
using ToolKit;
using tscore;
using Xunit;

// The tscore tests share the program's statics (APP, Folder, settings.ini, the connection string).
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace tscore.Tests
{
    /// <summary>The start-up's application object: folders, settings, database check, arguments, passwords, update and restore.</summary>
    public class AppTests : IDisposable
    {
        /// <summary>
        /// xUnit builds a new instance for each test, so each test gets its own folder under the
        /// temp path.
        /// </summary>
        private readonly string root = Path.Combine(Path.GetTempPath(), "app_" + Guid.NewGuid().ToString("N"));

        public AppTests()
        {
            // Folder must be set first, because the ini path below is built from Folder.App.
            tsglobal.Folder = new TS_Folders(root);
            IniCommands.iniPath = tsglobal.Folder.App + "settings.ini";
            mdlComune.APP = new TS_Application { PCTOKEN = "apptest" };
        }

        public void Dispose()
        {
            // Deletes recursively, which also removes the ini file, backups and dumps written by
            // the test.
            Directory.Delete(root, true);
        }

        private static TS_Database Settings(TestDatabase db)
        {
            var b = new MySqlConnectionStringBuilder(db.ConnectionString);
            // Copies the test database's server, port, user and password into the settings object
            // the application uses. The name comes from the database itself.
            return new TS_Database { Addr = b.Server, Port = (int)b.Port, Name = db.Name, User = b.UserID, Psw = b.Password };
        }

        [Fact]
        public void Database_settings_are_saved_and_loaded_back_and_reach_the_server()
        {
            using (var db = new TestDatabase())
            {
                TS_Database set = Settings(db);
                set.dumpPath = tsglobal.Folder.Backup;
                set.maxDump = 7;
                Assert.True(set.Save());
                // The saved ini must not hold the password as a plain "Psw=" entry, yet Load below
                // must still recover it.
                Assert.DoesNotContain("Psw=" + set.Psw, File.ReadAllLines(IniCommands.iniPath));

                var read = new TS_Database();
                read.Load();
                // Compares all seven fields as one array, so a mismatch in any of them shows the
                // whole set.
                Assert.Equal(new object[] { set.Addr, set.Port, set.Name, set.User, set.Psw, set.dumpPath, 7 },
                    new object[] { read.Addr, read.Port, read.Name, read.User, read.Psw, read.dumpPath, read.maxDump });
                Assert.Equal(TS_Database.dbConnTry.Connected, read.checkDB());
                // Expected to point the static mysql helper at this database, because the next
                // line queries through that helper.
                read.GetConnectionString();
                // A freshly imported default schema records version 100.
                Assert.Equal(100, Convert.ToInt32(mysql.Scalar("SELECT Ver FROM ts_updates WHERE Extra = 0")));
            }
        }

        [Fact]
        public void CheckDB_tells_missing_server_from_empty_database()
        {
            // User and password come from the environment when set, so the test runs on a CI
            // server as well as locally.
            var b = new MySqlConnectionStringBuilder { Server = "127.0.0.1", Port = 3306, SslMode = MySqlSslMode.None,
                UserID = Environment.GetEnvironmentVariable("DB_USER") ?? "security", Password = Environment.GetEnvironmentVariable("DB_PASS") ?? "security" };
            // Port 1 has no server, and a wrong password is rejected; both cases must count as
            // Failed rather than NoSchema.
            Assert.Equal(TS_Database.dbConnTry.Failed, TS_Database.checkDB("x", "127.0.0.1", 1, b.UserID, b.Password));
            Assert.Equal(TS_Database.dbConnTry.Failed, TS_Database.checkDB("x", b.Server, (int)b.Port, b.UserID, b.Password + "wrong"));
            string name = "sectest_" + Guid.NewGuid().ToString("N");
            try
            {
                // A reachable server with a database name that does not exist must give NoSchema.
                Assert.Equal(TS_Database.dbConnTry.NoSchema, TS_Database.checkDB(name, b.Server, (int)b.Port, b.UserID, b.Password));
            }
            finally
            {
                using (var cn = new MySqlConnection(b.ConnectionString))
                {
                    cn.Open();
                    // IF EXISTS lets the cleanup run whether or not checkDB created the database.
                    new MySqlCommand("DROP DATABASE IF EXISTS `" + name + "`", cn).ExecuteNonQuery();
                }
            }
        }

        [Fact]
        public void FindArgs_reads_switches_and_values()
        {
            // Switches start with '/' or '-', and a value follows '='. "skipupdate" has no prefix.
            mdlComune.app_args = new ReadOnlyCollection<string>(new[] { "/DEBUG", "-odat", "/fliprange=5", "skipupdate" });
            try
            {
                // Matching ignores case, since "debug" finds "/DEBUG".
                Assert.Equal(true, mdlComune.FindArgs("debug", true));
                Assert.Equal(true, mdlComune.FindArgs("odat", true));
                // An argument without a '/' or '-' prefix is not treated as a switch.
                Assert.Equal(false, mdlComune.FindArgs("skipupdate", true));
                Assert.Equal("5", mdlComune.FindArgs("FlipRange", false));
                // Asking for the value of a switch given without '=' returns null.
                Assert.Null(mdlComune.FindArgs("debug", false));
            }
            finally
            {
                mdlComune.app_args = null;
            }
        }

        [Fact]
        public void Profile_password_hash_and_secure_compare()
        {
            // Leaving out the text must hash the same as passing "".
            Assert.Equal(mdlComune.CryptProfPwdMD5(3), mdlComune.CryptProfPwdMD5(3, ""));
            Assert.NotEqual(mdlComune.CryptProfPwdMD5(3, "a"), mdlComune.CryptProfPwdMD5(4, "a"));
            // The pairs (1, "23") and (12, "3") must not hash alike, as they would if number and
            // text were simply joined into "123".
            Assert.NotEqual(mdlComune.CryptProfPwdMD5(1, "23"), mdlComune.CryptProfPwdMD5(12, "3"));
            // A fresh TS_Application's Password must compare equal to an empty secure string.
            Assert.True(mdlComune.SecureStringEqual(mdlComune.APP.Password, mdlComune.ToSecure("")));
            Assert.True(mdlComune.SecureStringEqual(null, mdlComune.ToSecure("")));
            // The comparison is case-sensitive.
            Assert.False(mdlComune.SecureStringEqual(mdlComune.ToSecure("ab"), mdlComune.ToSecure("aB")));
        }

        [Fact]
        public void Update_brings_an_older_schema_to_the_application_version()
        {
            using (var db = new TestDatabase())
            {
                // Points the static mysql helper at this test database.
                Settings(db).GetConnectionString();
                mysql.Execute("DELETE FROM ts_updates");
                // Leaves a single version row at 90, below the application's 100, so the update
                // has work to do.
                mysql.Execute("INSERT INTO ts_updates (Ver, Extra) VALUES (90, 0)");

                Assert.True(mdlComune.ButtaFuoriTutti(mdlComune.actions_BFT.Update));

                Assert.Equal(mdlComune.APP.GetVersion(true), mysql.Scalar("SELECT Ver FROM ts_updates WHERE Extra = 0 ORDER BY Ver DESC LIMIT 1").ToString());
                Assert.Equal("100", mdlComune.APP.GetVersion(true));
                // After the update, no login-status row with Action 2 may remain.
                Assert.Null(mysql.Scalar("SELECT id_pc FROM ts_loginstatus WHERE Action = 2"));
            }
        }

        [Fact]
        public void Daily_dump_compressed_is_restored_into_the_database()
        {
            using (var db = new TestDatabase())
            {
                TS_Database set = Settings(db);
                set.dumpPath = tsglobal.Folder.Backup;
                mdlComune.APP.Database = set;
                set.GetConnectionString();
                // The doubled quote stores it's, and Val2 stays NULL, so the restore can be
                // checked for quotes and NULL.
                mysql.Execute("INSERT INTO ts_settings (Cod, Val1, Val2) VALUES (99, 'it''s', NULL)");
                // Writes a plain SQL dump with MySqlBackup into the backup folder under the name
                // the compression step picks up.
                using (var cn = db.Open())
                using (var cmd = new MySqlCommand { Connection = cn })
                using (var backup = new MySqlBackup(cmd))
                    backup.ExportToFile(set.dumpPath + "TS_Backup_1.sql");
                // Expected to turn TS_Backup_1.sql into TS_Backup_1.tsz and remove the .sql, as
                // the next assertion and the restore below check.
                mdlComune.CompressMySql();
                Assert.False(File.Exists(set.dumpPath + "TS_Backup_1.sql"));

                // A missing file gives false rather than an exception.
                Assert.False(mdlComune.RestoreBackupFromFile(set.dumpPath + "missing.tsz"));
                Assert.True(mdlComune.RestoreBackupFromFile(set.dumpPath + "TS_Backup_1.tsz"));
                mysql.Execute("DELETE FROM ts_settings WHERE Cod = 99");
                // The deleted row and the extra table tell a real restore apart from no restore.
                mysql.Execute("CREATE TABLE extra_table (id INT)");

                // as frmMain runs it, behind a wait dialog
                using (var wait = new System.Windows.Forms.Form())
                    Assert.True(mdlComune.ButtaFuoriTutti(mdlComune.actions_BFT.Restore, null, wait));

                Assert.Equal("it's", mysql.Scalar("SELECT Val1 FROM ts_settings WHERE Cod = 99"));
                Assert.Null(mysql.Scalar("SELECT Val2 FROM ts_settings WHERE Cod = 99"));
                // SHOW TABLES returns no row, so Scalar gives null once the table is gone.
                Assert.Null(mysql.Scalar("SHOW TABLES LIKE 'extra_table'"));
            }
        }
    }
}
