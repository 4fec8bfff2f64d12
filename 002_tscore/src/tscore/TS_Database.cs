/*
 * Keeps the program's database connection settings: the constructor fills them from defaults, Load
 * overwrites them from the [Database] section of settings.ini, and Save writes them back. Load
 * decrypts the stored password and Save encrypts it, so the plain password exists only in memory.
 * GetConnectionString turns the fields into a MySQL connection string and also makes it the shared
 * ToolKit.mysql string, so it has to be called again after Load or after any field changes.
 * checkDB opens a short, unpooled connection to the server itself, creates the database when it is
 * missing and reports whether the database holds any tables.
 */
using System;
using MySql.Data.MySqlClient;
using ToolKit;

namespace tscore
{
    /// <summary>
    /// The database settings of the program, kept in the [Database] section of settings.ini.
    /// The password is stored encrypted (TS_Application.toAES).
    /// </summary>
    public class TS_Database
    {
        /// <summary>
        /// The checkDB outcomes, numbered from worst (Failed 0) to best (Connected 2).
        /// </summary>
        public enum dbConnTry
        {
            Failed = 0,
            NoSchema = 1,
            Connected = 2
        }

        /// <summary>The values Load gives to what settings.ini does not hold.</summary>
        public class DefaultValues
        {
            public string DefAddr = "localhost";
            public int DefPort = 3306;
            public string DefName = "security";
            public string DefUser = "root";
            public string DefPsw = "";
            public bool DefAutoDump = true;
            public string DefDumpPath = "";
            public int DefMaxDump = 30;
        }

        private const string section = "Database";

        /// <summary>
        /// One instance per object; the constructor copies from it and Load falls back to it key by
        /// key.
        /// </summary>
        public DefaultValues DefualtValues = new DefaultValues();

        public string Addr;
        public int Port;
        public string Name;
        public string User;
        public string Psw;
        public bool autoDump;
        public string dumpPath;
        public int maxDump;

        /// <summary>
        /// Starts from the defaults, so every field has a value even when Load is never called.
        /// </summary>
        public TS_Database()
        {
            Addr = DefualtValues.DefAddr;
            Port = DefualtValues.DefPort;
            Name = DefualtValues.DefName;
            User = DefualtValues.DefUser;
            Psw = DefualtValues.DefPsw;
            autoDump = DefualtValues.DefAutoDump;
            dumpPath = DefualtValues.DefDumpPath;
            maxDump = DefualtValues.DefMaxDump;
        }

        public void Load()
        {
            Addr = IniCommands.Read(section, "Addr", DefualtValues.DefAddr);
            int port;
            // Port is read as text; a value that doesn't parse as an int, such as "abc", falls
            // back to 3306.
            Port = int.TryParse(IniCommands.Read(section, "Port", DefualtValues.DefPort), out port) ? port : DefualtValues.DefPort;
            Name = IniCommands.Read(section, "Name", DefualtValues.DefName);
            User = IniCommands.Read(section, "User", DefualtValues.DefUser);
            // An empty stored Psw is not decrypted; it gives the default password, which is empty.
            string psw = IniCommands.Read(section, "Psw", "");
            Psw = psw.Length > 0 ? TS_Application.fromAES_static(psw) : DefualtValues.DefPsw;
            bool dump;
            autoDump = bool.TryParse(IniCommands.Read(section, "autoDump", DefualtValues.DefAutoDump), out dump) ? dump : DefualtValues.DefAutoDump;
            dumpPath = IniCommands.Read(section, "dumpPath", DefualtValues.DefDumpPath);
            // An empty dumpPath in the file is replaced by the default, which is itself empty.
            if (string.IsNullOrEmpty(dumpPath))
                dumpPath = DefualtValues.DefDumpPath;
            int max;
            maxDump = int.TryParse(IniCommands.Read(section, "maxDump", DefualtValues.DefMaxDump), out max) ? max : DefualtValues.DefMaxDump;
        }

        public bool Save()
        {
            // The && chain stops at the first failed write: the remaining keys keep their old
            // values in the file and the result is false.
            return IniCommands.Write(section, "Addr", Addr)
                && IniCommands.Write(section, "Port", Port)
                && IniCommands.Write(section, "Name", Name)
                && IniCommands.Write(section, "User", User)
                && IniCommands.Write(section, "Psw", string.IsNullOrEmpty(Psw) ? "" : TS_Application.toAES_static(Psw))
                && IniCommands.Write(section, "autoDump", autoDump)
                && IniCommands.Write(section, "dumpPath", dumpPath)
                && IniCommands.Write(section, "maxDump", maxDump);
        }

        /// <summary>
        /// SSL is off, the character set is utf8mb4, user variables are allowed and zero dates are
        /// converted. A null or empty name leaves Database unset, so the connection is made to the
        /// server alone.
        /// </summary>
        private static MySqlConnectionStringBuilder Builder(string name, string addr, int port, string user, string psw)
        {
            var b = new MySqlConnectionStringBuilder
            {
                Server = addr,
                Port = (uint)port,
                UserID = user,
                Password = psw ?? "",
                SslMode = MySqlSslMode.None,
                CharacterSet = "utf8mb4",
                AllowUserVariables = true,
                ConvertZeroDateTime = true
            };
            if (!string.IsNullOrEmpty(name))
                b.Database = name;
            return b;
        }

        /// <summary>
        /// The connection string of these settings; it also becomes the one ToolKit.mysql uses.
        /// </summary>
        public string GetConnectionString()
        {
            // This assignment replaces the connection string that every ToolKit.mysql call without
            // its own connection will use.
            mysql.ConnectionString = Builder(Name, Addr, Port, User, Psw).ConnectionString;
            return mysql.ConnectionString;
        }

        public dbConnTry checkDB()
        {
            return checkDB(Name, Addr, Port, User, Psw);
        }

        /// <summary>
        /// Failed when the server can't be reached with these credentials; otherwise the database
        /// is created when missing and the result is NoSchema while it holds no tables, else
        /// Connected.
        /// </summary>
        public static dbConnTry checkDB(string name, string addr, int port, string user, string psw)
        {
            try
            {
                // The builder gets no database name, so login succeeds even before the database
                // exists and the CREATE below can run.
                var b = Builder(null, addr, port, user, psw);
                b.ConnectionTimeout = 5;
                // With pooling off, each check opens a fresh connection; with the 5-second
                // timeout, an unreachable server fails quickly.
                b.Pooling = false;
                using (var cn = new MySqlConnection(b.ConnectionString))
                {
                    cn.Open();
                    // Doubling backticks quotes the name as an identifier, for example a`b becomes
                    // `a``b`.
                    using (var cmd = new MySqlCommand("CREATE DATABASE IF NOT EXISTS `" + name.Replace("`", "``") + "`", cn))
                        cmd.ExecuteNonQuery();
                    using (var cmd = new MySqlCommand("SELECT COUNT(*) FROM information_schema.tables WHERE table_schema = @name", cn))
                    {
                        cmd.Parameters.AddWithValue("@name", name);
                        // The count of the schema's tables in information_schema; 0, as for a
                        // just-created database, gives NoSchema.
                        return Convert.ToInt32(cmd.ExecuteScalar()) == 0 ? dbConnTry.NoSchema : dbConnTry.Connected;
                    }
                }
            }
            catch (Exception ex)
            {
                // Any exception, such as a wrong address, a refused login or a failed CREATE, ends
                // as Failed; the message goes only to the console.
                Console.WriteLine("EX checkDB: " + ex.Message);
                return dbConnTry.Failed;
            }
        }
    }
}
