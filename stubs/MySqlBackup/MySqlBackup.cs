// Stands in for MySqlBackup.NET in its MySql.Data flavour (class MySql.Data.MySqlClient.MySqlBackup),
// which no registry serves for MySql.Data. A small working replacement with only the members the
// program calls: new MySqlBackup(cmd), ExportInfo.MaxSqlLength, ExportToFile, ImportFromFile, Dispose.
// The export writes every base table of the command's database (DROP TABLE + SHOW CREATE TABLE,
// then INSERT rows); the import runs a .sql file statement by statement through the command.
// RowsDataExportMode stays where 002_tscore declares it; nothing here needs it.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Text;

namespace MySql.Data.MySqlClient
{
    public class MySqlBackup : IDisposable
    {
        private readonly MySqlCommand cmd;

        public ExportInformations ExportInfo = new ExportInformations();

        /// <summary>
        /// The command's connection is read only when an export or import runs, so it may be set
        /// and opened after this.
        /// </summary>
        public MySqlBackup(MySqlCommand cmd)
        {
            this.cmd = cmd;
        }

        /// <summary>
        /// Unlike MySqlBackup.NET, whose export by default also writes views, stored procedures and
        /// functions, triggers and events, this stub writes only the base tables' definitions and
        /// rows, so any views, routines, triggers or events in the database are not in the file and
        /// are not recreated by an import of it.
        /// </summary>
        public void ExportToFile(string filePath)
        {
            var tables = new List<string>();
            cmd.Parameters.Clear();
            cmd.CommandText = "SHOW FULL TABLES WHERE Table_type = 'BASE TABLE'";
            using (var rd = cmd.ExecuteReader())
            {
                while (rd.Read())
                {
                    tables.Add(rd.GetString(0));
                }
            }

            using (var sw = new StreamWriter(filePath, false, new UTF8Encoding(false)))
            {
                sw.NewLine = "\n";
                cmd.CommandText = "SELECT DATABASE()";
                sw.WriteLine("-- Dump of database `" + Convert.ToString(cmd.ExecuteScalar()) + "`, " + DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture));
                sw.WriteLine();
                sw.WriteLine("SET FOREIGN_KEY_CHECKS=0;");
                sw.WriteLine("SET SQL_MODE='NO_AUTO_VALUE_ON_ZERO';");
                sw.WriteLine();
                foreach (string table in tables)
                {
                    ExportTable(sw, table);
                }
                sw.WriteLine("SET FOREIGN_KEY_CHECKS=1;");
            }
        }

        private void ExportTable(StreamWriter sw, string table)
        {
            string qTable = QuoteName(table);
            cmd.Parameters.Clear();
            cmd.CommandText = "SHOW CREATE TABLE " + qTable;
            string create;
            using (var rd = cmd.ExecuteReader())
            {
                rd.Read();
                create = rd.GetString(1);
            }
            sw.WriteLine("DROP TABLE IF EXISTS " + qTable + ";");
            sw.WriteLine(create + ";");
            sw.WriteLine();

            // Generated columns take no values, so they are left out of the rows. Dates and times are
            // read as the server writes them, so zero dates and fractions come back unchanged.
            var columns = new List<string>();
            var selects = new List<string>();
            cmd.CommandText = "SELECT COLUMN_NAME, DATA_TYPE FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = @table AND EXTRA NOT LIKE '%GENERATED%' ORDER BY ORDINAL_POSITION";
            cmd.Parameters.AddWithValue("@table", table);
            using (var rd = cmd.ExecuteReader())
            {
                while (rd.Read())
                {
                    string col = QuoteName(rd.GetString(0));
                    columns.Add(col);
                    switch (rd.GetString(1).ToLowerInvariant())
                    {
                        case "date":
                        case "datetime":
                        case "timestamp":
                        case "time":
                            selects.Add("CAST(" + col + " AS CHAR)");
                            break;
                        default:
                            selects.Add(col);
                            break;
                    }
                }
            }
            cmd.Parameters.Clear();
            if (columns.Count == 0)
            {
                return;
            }

            string head = "INSERT INTO " + qTable + " (" + string.Join(",", columns) + ") VALUES";
            cmd.CommandText = "SELECT " + string.Join(",", selects) + " FROM " + qTable;
            using (var rd = cmd.ExecuteReader())
            {
                var stmt = new StringBuilder();
                while (rd.Read())
                {
                    var row = new StringBuilder("(");
                    for (int i = 0; i < rd.FieldCount; i++)
                    {
                        if (i > 0)
                        {
                            row.Append(',');
                        }
                        row.Append(SqlValue(rd, i));
                    }
                    row.Append(')');
                    // Rows are grouped into one INSERT while it stays within MaxSqlLength; a single
                    // longer row still gets a statement of its own.
                    if (stmt.Length > 0 && stmt.Length + row.Length + 2 > ExportInfo.MaxSqlLength)
                    {
                        sw.WriteLine(stmt.Append(';').ToString());
                        stmt.Clear();
                    }
                    stmt.Append(stmt.Length == 0 ? head + "\n" : ",\n").Append(row);
                }
                if (stmt.Length > 0)
                {
                    sw.WriteLine(stmt.Append(';').ToString());
                }
            }
            sw.WriteLine();
        }

        private static string QuoteName(string name)
        {
            return "`" + name.Replace("`", "``") + "`";
        }

        private static string SqlValue(MySqlDataReader rd, int i)
        {
            if (rd.IsDBNull(i))
            {
                return "NULL";
            }
            if (rd.GetDataTypeName(i).ToUpperInvariant() == "DECIMAL")
            {
                return rd.GetMySqlDecimal(i).ToString();
            }
            object v = rd.GetValue(i);
            if (v is byte[] bytes)
            {
                if (bytes.Length == 0)
                {
                    return "''";
                }
                var hex = new StringBuilder("0x", 2 + bytes.Length * 2);
                foreach (byte b in bytes)
                {
                    hex.Append(b.ToString("X2"));
                }
                return hex.ToString();
            }
            if (v is bool flag)
            {
                return flag ? "1" : "0";
            }
            if (v is float f)
            {
                return f.ToString("R", CultureInfo.InvariantCulture);
            }
            if (v is double dbl)
            {
                return dbl.ToString("R", CultureInfo.InvariantCulture);
            }
            if (v is sbyte || v is byte || v is short || v is ushort || v is int || v is uint || v is long || v is ulong || v is decimal)
            {
                return Convert.ToString(v, CultureInfo.InvariantCulture);
            }
            return QuoteString(Convert.ToString(v, CultureInfo.InvariantCulture));
        }

        private static string QuoteString(string s)
        {
            var sb = new StringBuilder(s.Length + 2);
            sb.Append('\'');
            foreach (char c in s)
            {
                switch (c)
                {
                    case '\0': sb.Append("\\0"); break;
                    case '\'': sb.Append("\\'"); break;
                    case '"': sb.Append("\\\""); break;
                    case '\\': sb.Append("\\\\"); break;
                    case '\n': sb.Append("\\n"); break;
                    case '\r': sb.Append("\\r"); break;
                    case '\t': sb.Append("\\t"); break;
                    case '\b': sb.Append("\\b"); break;
                    case '\x1a': sb.Append("\\Z"); break;
                    default: sb.Append(c); break;
                }
            }
            return sb.Append('\'').ToString();
        }

        /// <summary>
        /// Runs the file's statements one by one on the command's connection. Statements end at the
        /// delimiter (";" unless a DELIMITER line changes it) outside quotes and comments; the
        /// session's SQL_MODE and FOREIGN_KEY_CHECKS are put back afterwards.
        /// </summary>
        public void ImportFromFile(string filePath)
        {
            string sql = File.ReadAllText(filePath, Encoding.UTF8);
            cmd.Parameters.Clear();
            cmd.CommandText = "SELECT @@SESSION.sql_mode, @@SESSION.foreign_key_checks";
            string mode;
            long fkChecks;
            using (var rd = cmd.ExecuteReader())
            {
                rd.Read();
                mode = rd.GetString(0);
                fkChecks = Convert.ToInt64(rd.GetValue(1));
            }
            try
            {
                foreach (string stmt in SplitStatements(sql))
                {
                    cmd.CommandText = stmt;
                    cmd.ExecuteNonQuery();
                }
            }
            finally
            {
                cmd.CommandText = "SET SESSION sql_mode = @mode, SESSION foreign_key_checks = @fk";
                cmd.Parameters.AddWithValue("@mode", mode);
                cmd.Parameters.AddWithValue("@fk", fkChecks);
                cmd.ExecuteNonQuery();
                cmd.Parameters.Clear();
            }
        }

        private static IEnumerable<string> SplitStatements(string sql)
        {
            string delimiter = ";";
            var sb = new StringBuilder();
            int n = sql.Length;
            int i = 0;
            while (i < n)
            {
                char c = sql[i];
                if (!char.IsWhiteSpace(c) && IsBlank(sb) && IsWordAt(sql, i, "DELIMITER"))
                {
                    int eol = sql.IndexOf('\n', i);
                    if (eol < 0)
                    {
                        eol = n;
                    }
                    delimiter = sql.Substring(i + 9, eol - i - 9).Trim();
                    sb.Clear();
                    i = eol;
                    continue;
                }
                if (c == '\'' || c == '"' || c == '`')
                {
                    // A quoted string or name is copied whole: backslash escapes (not in names) and
                    // doubled quotes stay inside it.
                    int j = i + 1;
                    while (j < n)
                    {
                        if (sql[j] == '\\' && c != '`')
                        {
                            j += 2;
                            continue;
                        }
                        if (sql[j] == c)
                        {
                            if (j + 1 < n && sql[j + 1] == c)
                            {
                                j += 2;
                                continue;
                            }
                            break;
                        }
                        j++;
                    }
                    j = Math.Min(j + 1, n);
                    sb.Append(sql, i, j - i);
                    i = j;
                    continue;
                }
                if (c == '#' || (c == '-' && i + 1 < n && sql[i + 1] == '-' && (i + 2 == n || char.IsWhiteSpace(sql[i + 2]))))
                {
                    int eol = sql.IndexOf('\n', i);
                    i = eol < 0 ? n : eol;
                    continue;
                }
                if (c == '/' && i + 1 < n && sql[i + 1] == '*')
                {
                    int end = sql.IndexOf("*/", i + 2, StringComparison.Ordinal);
                    end = end < 0 ? n : end + 2;
                    // Version comments (/*! ... */) are run by the server; plain ones are dropped.
                    if (i + 2 < n && sql[i + 2] == '!')
                    {
                        sb.Append(sql, i, end - i);
                    }
                    else
                    {
                        sb.Append(' ');
                    }
                    i = end;
                    continue;
                }
                if (string.CompareOrdinal(sql, i, delimiter, 0, delimiter.Length) == 0)
                {
                    if (!IsBlank(sb))
                    {
                        yield return sb.ToString().Trim();
                    }
                    sb.Clear();
                    i += delimiter.Length;
                    continue;
                }
                sb.Append(c);
                i++;
            }
            if (!IsBlank(sb))
            {
                yield return sb.ToString().Trim();
            }
        }

        private static bool IsBlank(StringBuilder sb)
        {
            for (int k = 0; k < sb.Length; k++)
            {
                if (!char.IsWhiteSpace(sb[k]))
                {
                    return false;
                }
            }
            return true;
        }

        private static bool IsWordAt(string s, int i, string word)
        {
            return i + word.Length < s.Length
                && string.Compare(s, i, word, 0, word.Length, StringComparison.OrdinalIgnoreCase) == 0
                && char.IsWhiteSpace(s[i + word.Length]);
        }

        public void Dispose()
        {
        }
    }

    public class ExportInformations
    {
        /// <summary>Longest INSERT statement the export writes, in characters (several rows each).</summary>
        public int MaxSqlLength = 5 * 1024 * 1024;
    }
}
