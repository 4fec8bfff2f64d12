/*
 * Creates a throwaway database for one test, loads the program's default schema into it statement
 * by statement, and drops it on Dispose. The constructor first connects without a database to run
 * CREATE DATABASE. It then runs each statement from SplitStatements over one connection to the new
 * database. If loading fails, it drops the database before rethrowing. Open hands a test its own
 * connection, which the test must dispose.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using MySql.Data.MySqlClient;

namespace TestSupport
{
    /// <summary>
    /// A fresh, uniquely named MariaDB database on 127.0.0.1:3306 holding the program's default
    /// schema (003_galnoTo/src/My/Resources/ts_default_schema.sql). Dispose drops it.
    /// The account is security/security unless DB_USER / DB_PASS say otherwise.
    /// </summary>
    public sealed class TestDatabase : IDisposable
    {
        public const string SchemaRelativePath = "003_galnoTo/src/My/Resources/ts_default_schema.sql";

        public readonly string Name;
        public readonly string ConnectionString;
        /// <summary>
        /// Connection string with no database, used for CREATE and DROP, since the named database
        /// does not exist before the one or after the other.
        /// </summary>
        readonly string serverConnectionString;

        public TestDatabase()
        {
            // The N format gives 32 hex digits with no hyphens, so the name needs no escaping
            // inside the backticks below.
            Name = "sectest_" + Guid.NewGuid().ToString("N");
            var b = new MySqlConnectionStringBuilder
            {
                Server = "127.0.0.1",
                Port = 3306,
                UserID = Environment.GetEnvironmentVariable("DB_USER") ?? "security",
                Password = Environment.GetEnvironmentVariable("DB_PASS") ?? "security",
                SslMode = MySqlSslMode.None,
                CharacterSet = "utf8mb4",
                Pooling = false
            };
            serverConnectionString = b.ConnectionString;
            b.Database = Name;
            ConnectionString = b.ConnectionString;

            Run(serverConnectionString, new[] { "CREATE DATABASE `" + Name + "` CHARACTER SET utf8mb4" });
            try
            {
                Run(ConnectionString, SplitStatements(File.ReadAllText(SchemaPath(), Encoding.UTF8)));
            }
            catch
            {
                // Drops the just-created database so a failed schema load leaves nothing behind,
                // then rethrows the original error.
                Dispose();
                throw;
            }
        }

        /// <summary>An open connection to this database.</summary>
        public MySqlConnection Open()
        {
            var cn = new MySqlConnection(ConnectionString);
            cn.Open();
            return cn;
        }

        /// <summary>The schema file, found by walking up from the test assembly to the repository root.</summary>
        public static string SchemaPath()
        {
            var dir = new DirectoryInfo(Path.GetDirectoryName(typeof(TestDatabase).Assembly.Location));
            // Tries each ancestor folder up to the root; the first one holding the relative path
            // wins.
            for (; dir != null; dir = dir.Parent)
            {
                string p = Path.Combine(dir.FullName, SchemaRelativePath);
                if (File.Exists(p))
                    return p;
            }
            throw new FileNotFoundException("Schema not found above the test assembly", SchemaRelativePath);
        }

        /// <summary>
        /// The schema file's statements: "--" comment lines are dropped and a statement ends at a
        /// line ending with ";".
        /// </summary>
        public static List<string> SplitStatements(string sql)
        {
            var list = new List<string>();
            var sb = new StringBuilder();
            foreach (string raw in sql.Split('\n'))
            {
                string line = raw.Trim();
                // Lines are trimmed first, so indented comment lines are dropped too and kept
                // lines lose their indentation.
                if (line.Length == 0 || line.StartsWith("--"))
                    continue;
                sb.Append(line).Append('\n');
                if (line.EndsWith(";"))
                {
                    // Example: "CREATE TABLE t (" then "  n INT);" becomes "CREATE TABLE t (\nn
                    // INT)", one statement with its trailing semicolons removed. A ';' that does
                    // not end a line does not split.
                    list.Add(sb.ToString().Trim().TrimEnd(';'));
                    sb.Clear();
                }
            }
            // Text after the last line-ending ';' still counts as a final statement.
            if (sb.ToString().Trim().Length > 0)
                list.Add(sb.ToString().Trim());
            return list;
        }

        static void Run(string cs, IEnumerable<string> statements)
        {
            using (var cn = new MySqlConnection(cs))
            {
                cn.Open();
                foreach (string s in statements)
                    using (var cmd = new MySqlCommand(s, cn))
                        cmd.ExecuteNonQuery();
            }
        }

        public void Dispose()
        {
            try
            {
                // IF EXISTS lets Dispose run a second time after the constructor's own cleanup; a
                // MySqlException here is swallowed so cleanup does not fail a test.
                Run(serverConnectionString, new[] { "DROP DATABASE IF EXISTS `" + Name + "`" });
            }
            catch (MySqlException)
            {
            }
        }
    }
}
