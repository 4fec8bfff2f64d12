/*
 * Checks that the default schema script can serve the statements the application runs, using a
 * fresh database for each run. The statements are sent through a small local binder rather than
 * the ToolKit helper. Cmd mimics positional binding, Exec runs a statement and returns the last
 * inserted id, Fill loads a DataTable, and F reads a column with a strict unboxing cast, so a
 * column type that maps to the wrong CLR type fails. One test builds rows table by table on a
 * single open connection, chaining generated ids from one insert into the next. It ends by asking
 * the server to prepare read-only statements that need no data.
 */
using System;
using System.Data;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using MySql.Data.MySqlClient;
using TestSupport;
using Xunit;

namespace ToolKit.Tests
{
    /// <summary>
    /// Imports ts_default_schema.sql into a fresh database and runs against it statements copied
    /// from the code (executed on dummy rows, or prepared by the server where they need data), so
    /// a missing table or column, or a type the code cannot read back, fails here.
    /// </summary>
    public class SchemaTests
    {
        // Values bind in order of the first appearance of each @name, as the code passes them;
        // names beyond the values get NULL.
        static MySqlCommand Cmd(MySqlConnection cn, string sql, object[] values)
        {
            // The command uses the caller's connection, which must already be open; Exec and Fill
            // do not open it.
            var cmd = new MySqlCommand(sql, cn);
            // Distinct keeps the first occurrence of each name in order, so "@a ... @b ... @a"
            // gives [@a, @b] and a repeated name takes a single value. The pattern also matches
            // inside quoted text.
            var names = Regex.Matches(sql, @"@\w+").Cast<Match>().Select(m => m.Value).Distinct().ToList();
            for (int i = 0; i < names.Count; i++)
                cmd.Parameters.AddWithValue(names[i], i < values.Length ? values[i] : DBNull.Value);
            return cmd;
        }

        /// <summary>
        /// LastInsertedId is the value to use after an INSERT. For the UPDATE calls the test
        /// ignores the returned value.
        /// </summary>
        static long Exec(MySqlConnection cn, string sql, params object[] values)
        {
            using (var cmd = Cmd(cn, sql, values))
            {
                cmd.ExecuteNonQuery();
                return cmd.LastInsertedId;
            }
        }

        static DataTable Fill(MySqlConnection cn, string sql, params object[] values)
        {
            var dt = new DataTable();
            using (var cmd = Cmd(cn, sql, values))
                new MySqlDataAdapter(cmd).Fill(dt);
            return dt;
        }

        // Reads a column as DataRow.Field<T> does: the stored type must unbox to T.
        static T F<T>(DataRow r, string column) => (T)r[column];

        [Fact]
        public void Default_schema_takes_the_code_statements()
        {
            using (var db = new TestDatabase())
            using (var cn = new MySqlConnection(db.ConnectionString))
            {
                // Every statement below runs on this single open connection, and the LIMIT 1 reads
                // rely on the rows written earlier on it.
                cn.Open();
                var now = new DateTime(2024, 5, 6, 8, 30, 0);

                // ts_updates: the seeded version is Major*100+Minor*10+Build of Directory.Build.props.
                var v = new Version(Regex.Match(File.ReadAllText(Path.Combine(Path.GetDirectoryName(TestDatabase.SchemaPath()), "../../../../Directory.Build.props")), "<Version>(.*)</Version>").Groups[1].Value);
                // Takes the highest Ver among rows with Extra = 0, which is the row the
                // application treats as the schema version.
                Assert.Equal(v.Major * 100 + v.Minor * 10 + v.Build, Convert.ToInt32(new MySqlCommand("SELECT Ver FROM ts_updates WHERE Extra = 0 ORDER BY Ver DESC LIMIT 1", cn).ExecuteScalar()));
                // Setting row 7 must already be seeded by the script, because the UPDATE below
                // only changes rows that exist.
                Assert.Equal(1, Fill(cn, "SELECT * FROM ts_settings WHERE Cod = 7").Rows.Count);
                Exec(cn, "UPDATE ts_settings SET Val1 = '1', ValData = @img_data WHERE Cod = 7", "AAAA");

                // ts_loginstatus: column-less inserts fix order and count.
                Exec(cn, "INSERT INTO ts_loginstatus VALUES (@PCTOKEN, 0,  @VER, NOW(), @Action)", "PC1", "1.0.0", 1);
                Exec(cn, "INSERT INTO ts_loginstatus VALUES (@PCTOKEN, @PROFILE, @VER, Now(), @Action)", "PC2", 3, "1.0.0", 4);
                // LIKE with no wildcard in the bound value acts as equality. This moves PC1's
                // logTime to the server's current time.
                Exec(cn, "UPDATE ts_loginstatus SET logTime = NOW(), profile = 0 WHERE id_pc LIKE @PCTOKEN AND Action LIKE @Action", "PC1", 1);
                // Only PC1's row is other than PC2, has Action 1 and was just touched, so the
                // count is 1. DateTime.Now comes from the test machine and NOW() from the server,
                // so their clocks must be within 30 seconds.
                Assert.Equal(1, Fill(cn, "Select * from ts_loginstatus WHERE id_pc <> @TOKEN and (logTime > @maxTime AND Action LIKE @Action)", "PC2", DateTime.Now.AddSeconds(-30), 1).Rows.Count);

                // ts_depts, ts_users, ts_users_rules
                Exec(cn, "UPDATE ts_depts Set idUpDept = 0 WHERE idUpDept = 5");
                // 24 columns and 24 values, bound by first appearance: bDay receives @dNascita,
                // the fourth date-like value. The returned id is the row key, while 7 is the
                // separate idUser.
                long uid = Exec(cn, "INSERT INTO ts_users (idUser, Username, Card, Pwd, isAdmin, tzGroup, idDept, bDay, dAssunzione, Name_Last, Name_First, Sex, cf, code, company_code, tax_code, bank_code, specialty, Nation, Tel1, Tel2, Email, enabled, Pict) VALUES (@idUser, @Username, @card, @pwd, @isAdmin, @tzGroup, @idDept, @dNascita, @dAssunzione, @cognome, @nome, @sex, @cf, @code, @company_code, @tax_code, @bank_code, @specialty, @nation, @tel1, @tel2, @email, @enabled, @picture)",
                    7, "mrossi", "123", "11", true, 1, 1, now.Date, now.Date, "Rossi", "Mario", "M", "", "", "", "", "", "", "IT", "", "", "m@x.it", true, new byte[] { 1, 2 });
                // Starts with the plan flag false and the absence flag true, so the update below
                // must swap both.
                long rls = Exec(cn, "INSERT INTO ts_users_rules (rls_user_index, rls_use_dept_plan, rls_use_dept_abs) VALUES (@user_index, @usedept, @use_a_abs)", uid, false, true);
                // @use_a_abs is a new name within this statement, so the order is true, false,
                // then the rule id.
                Exec(cn, "UPDATE ts_users_rules Set rls_use_dept_plan = @use_d_plan, rls_use_dept_abs = @use_a_abs WHERE rls_id = @id", true, false, rls);
                // The id is placed into the SQL text rather than bound, so this string takes no
                // parameters.
                var u = Fill(cn, $"SELECT * FROM ts_users u LEFT OUTER JOIN ts_users_rules r ON r.rls_user_index = u.id WHERE u.id = {uid} LIMIT 1").Rows[0];
                // now.Date was bound, so the column must return DateTime with the time part at
                // midnight.
                Assert.Equal(now.Date, F<DateTime>(u, "bDay"));
                Assert.True(F<bool>(u, "rls_use_dept_plan"));
                // The join returns column "Pict", but DataRow lookup falls back to a
                // case-insensitive match, so "pict" finds it.
                Assert.Equal(new byte[] { 1, 2 }, (byte[])u["pict"]);
                var q = Fill(cn, "SELECT id, idUser as num, name_first, name_last, username, idDept, Card, Pwd, isAdmin, tzGroup FROM ts_users WHERE Enabled = 1").Rows[0];
                Assert.Equal(7, F<int>(q, "num"));
                Assert.True(F<bool>(q, "isAdmin"));
                // idDept 1 plus tzGroup 1 minus 1 gives 1. Both columns must unbox as int, or the
                // cast fails before the sum.
                Assert.Equal(1, F<int>(q, "idDept") + F<int>(q, "tzGroup") - 1);

                // ts_devices (program insert and the import's insert without serial/enabled), queue, users on device
                long dev = Exec(cn, "INSERT INTO ts_devices (devNum, tsa_id, devName, devType, devKey, connType, addr, port, COM_port, COM_baudrate, masterPC, serial, enabled, Workmode) VALUES (@nterm, @idArea, @nome, @tipo, @pwd, @con_mode, @addr, @port, @portCom, @baudCom, '', @serial, @enabled, @Workmode)",
                    3, 0, "Porta", 2, "0", 1, "127.0.0.1", 4370, 3, 9600, "S1", true, "10");
                // Leaves out tsa_id, serial, enabled and Workmode, so the schema must accept a row
                // without them.
                Exec(cn, "INSERT INTO ts_devices (devNum, devName, devType, devKey, connType, addr, port, COM_port, COM_baudrate, masterPC) VALUES (@devNum, @devName, @devType, @devKey, @connType, @addr, @Port, @COM_port, @COM_baudrate, '')", 4, "B", 1, "0", 1, "", 0, 3, 9600);
                // Reads the first device by its generated id. F<string>("serial") below requires a
                // text column, and F<bool>("enabled") a column that maps to bool.
                var d = Fill(cn, string.Format("SELECT * FROM ts_devices WHERE idDevice = {0} LIMIT 1", dev)).Rows[0];
                // workMode 10 plus port 4370 minus 4370 gives 10, a single check that both columns
                // unbox as int.
                Assert.Equal(10, F<int>(d, "workMode") + F<int>(d, "port") - 4370);
                Assert.True(F<bool>(d, "enabled"));
                Assert.Equal("S1", F<string>(d, "serial"));
                Exec(cn, "INSERT INTO ts_devices_queue (idDevice, source, action) VALUES (@idDevice, @TOKEN_USER, @AZIONE)", dev, "PC1.ADMIN", "DeviceBusy");
                // Binds "x" to @action and the device id to @idDev. time is set to NOW(), so the
                // scalar below is not null.
                Exec(cn, "UPDATE ts_devices_queue SET action = @action, time = NOW() WHERE idDevice = @idDev", "x", dev);
                Assert.NotNull(new MySqlCommand("SELECT q.time FROM ts_devices d INNER JOIN ts_devices_queue q ON d.idDevice = q.idDevice WHERE d.idDevice = " + dev, cn).ExecuteScalar());
                // The trailing semicolon is part of the copied statement and must still run as one
                // command.
                Exec(cn, "INSERT INTO ts_devices_users (idDevice, nUser, userHash, userBio, userHash_log, lastUpdatePC) VALUES (@idDev, @nUser, @uHash, @uBio, @uHashLog, @PC);", dev, 7, "h", "b", "[]", "PC");
                Exec(cn, "UPDATE ts_devices_users SET userHash = @hash, userBio = @bioHash, userHash_log = @log, lastUpdatePC = @PC, lastUpdateDate = NOW() WHERE idDevice = @idDev AND nUser = @nUser", "h2", "b2", "[]", "PC", dev, 7);
                // nUser must come back as an unsigned int, so both the 7u and the uint cast
                // require an UNSIGNED column.
                Assert.Equal(7u, F<uint>(Fill(cn, "SELECT * FROM ts_devices_users WHERE idDevice = @idDevice;", dev).Rows[0], "nUser"));

                // ts_records and its satellite tables
                long log = Exec(cn, "INSERT INTO ts_records (idUser, logTime, logAction, logCode, logMode, deviceNum, valid) VALUES (@idUser, @logTime, @logAction, @logCode, @logMode, @deviceNum, @valid)", 7, now, 0, 0, 1, 3, true);
                // The shadow, extra, geoloc and history rows all point at the same idLog, which
                // the joined read below relies on.
                Exec(cn, "INSERT INTO ts_records_shadow (idLog, idUser, logTime) VALUES (@idLog, @idUser, @logTime)", log, 7, now);
                Exec(cn, "INSERT INTO ts_records_extra (idLog,logNote,showNote) VALUES (@idLog, @logNote, @showNote)", log, "nota", true);
                Exec(cn, "INSERT INTO ts_records_geoloc (idLog,latitude,longitude,accuracy) VALUES (@idLog, @lat, @lon, @acc)", log, "45.1", "9.2", "10");
                // The mixed-case names are still distinct strings, so nine values bind to nine
                // names in order.
                Exec(cn, "INSERT INTO ts_records_history (idLog, Iduser, logTime, logAction, logCode, LogMode, DeviceNum, valid, editBy) VALUES (@IdLog, @Iduser, @Logtime, @LogAction, @Logcode, @logMode, @deviceNum, @valid, @editBy)", log, 7, now, 0, 0, 1, 3, true, 0);
                // logAction changes from 0 to 1 and logTime stays at now, so the joined row below
                // shows action 1.
                Exec(cn, "UPDATE ts_records SET logTime = @logTime, logAction = @logAction, logCode = @logCode, logMode = @logMode, deviceNum = @deviceNum, valid = @valid WHERE idLog = @idLog", now, 1, 0, 1, 3, true, log);
                var r = Fill(cn, "SELECT ts_records.*, ts_records_extra.id as ExtraID, ts_records_extra.logNote, ts_records_extra.showNote, ts_records_geoloc.id as GeoID,ts_records_geoloc.accuracy, ts_records_geoloc.latitude, ts_records_geoloc.longitude FROM ts_records Left OUTER JOIN ts_records_extra ON ts_records.idLog = ts_records_extra.idLog Left OUTER JOIN ts_records_geoloc ON ts_records.idLog = ts_records_geoloc.idLog WHERE ts_records.idlog = @id LIMIT 1", log).Rows[0];
                // now has no fractional seconds, so the DATETIME value round-trips exactly.
                Assert.Equal(now, F<DateTime>(r, "logtime"));
                // logAction 1 plus logCode 0 gives 1.
                Assert.Equal(1, F<int>(r, "LogAction") + F<int>(r, "LogCode"));
                Assert.True(F<bool>(r, "Valid") && F<bool>(r, "ShowNote"));
                // accuracy was written as "10" and must come back as a string, so the geoloc
                // columns are textual.
                Assert.Equal("nota|10", F<string>(r, "LogNote") + "|" + F<string>(r, "accuracy"));
                Exec(cn, "INSERT INTO ts_records_pending (idUser, logTime, logAction, logCode, logNote, logLatitude, logLongitude, logAccuracy) VALUES (@idUser, @logTime, @logAction, @logCode, @logNote, @logLatitude, @logLongitude, @logAccuracy)", 7, now, 0, 0, "", "", "", "");
                // The valid record on the day plus the pending row make 2 rows; the pending row
                // counts only if gestito defaults to 0. The three names each appear twice and bind
                // once.
                Assert.Equal(2, Fill(cn, "SELECT r.idUser, r.logAction, r.logTime, r.logCode, e.logNote, r.deviceNum AS devNum, r.logMode, 1 AS state FROM ts_records r LEFT JOIN ts_records_extra e USING (idLog) WHERE r.valid = 1 AND r.idUser = @idUser AND (logTime >= @date_start AND logTime <= @date_end) UNION ALL SELECT p.idUser, p.logAction, p.logTime, p.logCode, p.logNote, 0 AS devNum, 5 AS logMode, 0 AS state FROM ts_records_pending p WHERE gestito = 0 AND p.idUser = @idUser AND (logTime >= @date_start AND logTime <= @date_end) ORDER BY logTime DESC;", 7, now.Date, now.Date.AddDays(1)).Rows.Count);
                // Pending rows join users on idUser 7, so AltName is the last name and first name
                // inserted above, joined by a space.
                Assert.Equal("Rossi Mario", Fill(cn, "SELECT r.*, u.Username, CONCAT(u.name_last,' ',u.name_first) as AltName, w.WorkCode_Desc as codDesc, w.WorkCode_Number as codNum FROM ts_records_pending r LEFT OUTER JOIN ts_users u ON r.idUser = u.idUser LEFT OUTER JOIN ts_workcodes w ON r.logCode = w.WorkCode_Number ORDER BY logTime DESC, idUser").Rows[0]["AltName"]);

                // ts_areas, ts_areadev_associations
                long area = Exec(cn, "INSERT INTO ts_areas (tsa_name, tsa_parent_id) VALUES (@tsa_name, @tsa_parent_id);", "Piano 1", 0);
                // Two statements in one command share the names: new parent 0 and old parent 99.
                // This checks that both tables have these columns and that multi-statement text is
                // accepted.
                Exec(cn, "UPDATE ts_areas SET tsa_parent_id = @new_parent_id WHERE tsa_parent_id = @old_parent_id;UPDATE ts_devices SET tsa_id = @new_parent_id WHERE tsa_id = @old_parent_id;", 0, 99);
                // tsa_id must unbox as int. The generated long is narrowed only for the
                // comparison.
                Assert.Equal((int)area, (int)Fill(cn, "SELECT * FROM ts_areas WHERE tsa_id = @id", area).Rows[0]["tsa_id"]);
                // Numeric names @1 to @4 bind like any other names, in order.
                Exec(cn, "Insert INTO ts_areadev_associations (ada_areadev_id, ada_areadev_type, ada_target_id, ada_target_type) VALUES (@1,@2,@3,@4);", area, 0, uid, 1);
                Assert.Equal(1, F<int>(Fill(cn, "SELECT * FROM ts_areadev_associations WHERE ada_areadev_id = @id AND ada_areadev_type = @type;", area, 0).Rows[0], "ada_target_type"));

                // Tables the code only reads, updates or deletes here: the server prepares each statement.
                foreach (string sql in new[]
                {
                    "SELECT timeName FROM ts_timetables, ts_schedules WHERE ts_schedules.idPlan = 1 AND ts_schedules.idTime = ts_timetables.idTime",
                    "SELECT * FROM ts_timetables WHERE hidden = 0",
                    "SELECT idDept, deptName, startDate, endDate FROM ts_schedules s INNER JOIN ts_depts d ON s.idDeptUser = d.idDept WHERE typeDeptUser = 0 AND s.idTime = @idTime",
                    "DELETE FROM ts_schedules_ex WHERE idDeptUser = @idDeptUser AND typeDeptUser = @typeDeptUser",
                    "SELECT * FROM ts_schedules_ex_list ORDER BY exWhy",
                    "DELETE FROM ts_rules WHERE rls_subj_id = @id AND rls_subj_type = @type",
                    "UPDATE ts_profiles SET pro_dept = @upDept WHERE pro_dept = @idDept",
                    "SELECT p.prj_name FROM ts_projects_associations a INNER JOIN ts_projects p ON a.pja_project_id = p.prj_project_id WHERE a.pja_type = 3 and a.pja_target_id = 1 ORDER BY p.prj_name, p.prj_project_id",
                    "UPDATE ts_export_templates SET tp_default = 1 WHERE tp_id = @tp_id",
                    "SELECT exs_id, exs_name, exs_state FROM ts_export_schedules",
                    "SELECT * FROM ts_export_logs ORDER BY exl_id DESC",
                    "SELECT DISTINCT `note` FROM ts_qrcards WHERE `note` > '' ORDER BY `note`",
                    "SELECT id FROM ts_users_bio WHERE idUser = @idUser AND bioType = @bioType AND bioIndex = @bioIndex",
                })
                    using (var cmd = Cmd(cn, sql, new object[0]))
                        cmd.Prepare();
            }
        }
    }
}
