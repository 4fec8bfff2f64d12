using System;
using System.Collections.Generic;
using System.Data;
using System.Text.RegularExpressions;
using MySql.Data.MySqlClient;

namespace ToolKit
{
    /// <summary>
    /// The program's way to the database. Every call takes the connection first or second, or none
    /// (then it opens its own on ConnectionString), and its values as params or as a List. The @x
    /// placeholders of the SQL are bound by position: the n-th distinct name gets the n-th value.
    /// A failing statement is written to the console and gives false / -1 / null instead of throwing.
    /// </summary>
    public static class mysql
    {
        public static string ConnectionString = "";

        // Quoted text and `identifiers` are matched first so that an @ inside them is not taken
        // for a placeholder; @@ names are server variables.
        private static readonly Regex placeholders = new Regex(@"'(?:[^'\\]|\\.|'')*'|""(?:[^""\\]|\\.|"""")*""|`[^`]*`|@@[\w$.]+|@([\w$.]+)");

        /// <summary>
        /// A connection on ConnectionString; with open = false it is left closed and the calls of
        /// this class open it when they need it.
        /// </summary>
        public static MySqlConnection NewCN(bool open = true)
        {
            var cn = new MySqlConnection(ConnectionString);
            if (open)
                cn.Open();
            return cn;
        }

        public static void AssignSQLParameters(ref MySqlCommand cmd, params object[] values)
        {
            var names = new List<string>();
            foreach (Match m in placeholders.Matches(cmd.CommandText))
            {
                if (m.Groups[1].Success && !names.Exists(n => string.Equals(n, m.Groups[1].Value, StringComparison.OrdinalIgnoreCase)))
                    names.Add(m.Groups[1].Value);
            }
            cmd.Parameters.Clear();
            for (int i = 0; i < names.Count && values != null && i < values.Length; i++)
            {
                object v = values[i];
                if (v is Enum)
                    v = Convert.ChangeType(v, Enum.GetUnderlyingType(v.GetType()));
                cmd.Parameters.AddWithValue("@" + names[i], v ?? DBNull.Value);
            }
        }

        private static T Run<T>(MySqlConnection cn, string sql, object[] p, Func<MySqlCommand, T> work, T failed)
        {
            bool own = cn == null;
            try
            {
                if (own)
                    cn = NewCN(false);
                if (cn.State != ConnectionState.Open)
                    cn.Open();
                var cmd = new MySqlCommand(sql, cn);
                using (cmd)
                {
                    AssignSQLParameters(ref cmd, p);
                    return work(cmd);
                }
            }
            catch (Exception ex)
            {
                Console.WriteLine("EX mysql: " + ex.Message + " [" + sql + "]");
                return failed;
            }
            finally
            {
                if (own && cn != null)
                    cn.Dispose();
            }
        }

        private static object NoDBNull(object o)
        {
            return o is DBNull ? null : o;
        }

        private static T As<T>(object o)
        {
            if (o == null || o is DBNull)
                return default(T);
            if (o is T)
                return (T)o;
            Type t = Nullable.GetUnderlyingType(typeof(T)) ?? typeof(T);
            return (T)(t.IsEnum ? Enum.ToObject(t, o) : Convert.ChangeType(o, t));
        }

        private static DataTable Fill(MySqlCommand cmd)
        {
            var dt = new DataTable();
            using (var da = new MySqlDataAdapter(cmd))
                da.Fill(dt);
            return dt;
        }

        // The reader keeps its connection: a connection opened here is closed with the reader.
        private static MySqlDataReader OpenReader(MySqlConnection cn, string sql, object[] p)
        {
            bool own = cn == null || cn.State != ConnectionState.Open;
            try
            {
                if (cn == null)
                    cn = NewCN(false);
                if (own)
                    cn.Open();
                var cmd = new MySqlCommand(sql, cn);
                AssignSQLParameters(ref cmd, p);
                return cmd.ExecuteReader(own ? CommandBehavior.CloseConnection : CommandBehavior.Default);
            }
            catch (Exception ex)
            {
                Console.WriteLine("EX mysql: " + ex.Message + " [" + sql + "]");
                if (own && cn != null)
                    cn.Close();
                return null;
            }
        }

        #region Execute

        public static bool Execute(MySqlConnection cn, string sql, params object[] p) { return Run(cn, sql, p, c => { c.ExecuteNonQuery(); return true; }, false); }
        public static bool Execute(string sql, MySqlConnection cn, params object[] p) { return Execute(cn, sql, p); }
        public static bool Execute(string sql, params object[] p) { return Execute(null, sql, p); }
        public static bool Execute(MySqlConnection cn, string sql, List<object> p) { return Execute(cn, sql, p.ToArray()); }
        public static bool Execute(string sql, MySqlConnection cn, List<object> p) { return Execute(cn, sql, p.ToArray()); }
        public static bool Execute(string sql, List<object> p) { return Execute(null, sql, p.ToArray()); }

        /// <summary>The new row's auto-increment id, or -1 when the statement fails.</summary>
        public static int Execute_ReturnInsert(MySqlConnection cn, string sql, params object[] p) { return Run(cn, sql, p, c => { c.ExecuteNonQuery(); return (int)c.LastInsertedId; }, -1); }
        public static int Execute_ReturnInsert(string sql, MySqlConnection cn, params object[] p) { return Execute_ReturnInsert(cn, sql, p); }
        public static int Execute_ReturnInsert(string sql, params object[] p) { return Execute_ReturnInsert(null, sql, p); }
        public static int Execute_ReturnInsert(MySqlConnection cn, string sql, List<object> p) { return Execute_ReturnInsert(cn, sql, p.ToArray()); }
        public static int Execute_ReturnInsert(string sql, MySqlConnection cn, List<object> p) { return Execute_ReturnInsert(cn, sql, p.ToArray()); }
        public static int Execute_ReturnInsert(string sql, List<object> p) { return Execute_ReturnInsert(null, sql, p.ToArray()); }

        #endregion

        #region Scalar

        /// <summary>The first column of the first row; null when there is no row or it is NULL.</summary>
        public static object Scalar(MySqlConnection cn, string sql, params object[] p) { return Run<object>(cn, sql, p, c => NoDBNull(c.ExecuteScalar()), null); }
        public static object Scalar(string sql, MySqlConnection cn, params object[] p) { return Scalar(cn, sql, p); }
        public static object Scalar(string sql, params object[] p) { return Scalar(null, sql, p); }
        public static object Scalar(MySqlConnection cn, string sql, List<object> p) { return Scalar(cn, sql, p.ToArray()); }
        public static object Scalar(string sql, MySqlConnection cn, List<object> p) { return Scalar(cn, sql, p.ToArray()); }
        public static object Scalar(string sql, List<object> p) { return Scalar(null, sql, p.ToArray()); }

        /// <summary>Scalar converted to T; default(T) (null for int?) when there is no value.</summary>
        public static T Scalar<T>(MySqlConnection cn, string sql, params object[] p) { return As<T>(Scalar(cn, sql, p)); }
        public static T Scalar<T>(string sql, MySqlConnection cn, params object[] p) { return Scalar<T>(cn, sql, p); }
        public static T Scalar<T>(string sql, params object[] p) { return Scalar<T>(null, sql, p); }
        public static T Scalar<T>(MySqlConnection cn, string sql, List<object> p) { return Scalar<T>(cn, sql, p.ToArray()); }
        public static T Scalar<T>(string sql, MySqlConnection cn, List<object> p) { return Scalar<T>(cn, sql, p.ToArray()); }
        public static T Scalar<T>(string sql, List<object> p) { return Scalar<T>(null, sql, p.ToArray()); }

        #endregion

        #region FillDT / FillDR / Reader

        /// <summary>The rows of the query; null when the statement fails.</summary>
        public static DataTable FillDT(MySqlConnection cn, string sql, params object[] p) { return Run<DataTable>(cn, sql, p, Fill, null); }
        public static DataTable FillDT(string sql, MySqlConnection cn, params object[] p) { return FillDT(cn, sql, p); }
        public static DataTable FillDT(string sql, params object[] p) { return FillDT(null, sql, p); }
        public static DataTable FillDT(MySqlConnection cn, string sql, List<object> p) { return FillDT(cn, sql, p.ToArray()); }
        public static DataTable FillDT(string sql, MySqlConnection cn, List<object> p) { return FillDT(cn, sql, p.ToArray()); }
        public static DataTable FillDT(string sql, List<object> p) { return FillDT(null, sql, p.ToArray()); }

        /// <summary>The first row of the query; null when there is none or the statement fails.</summary>
        public static DataRow FillDR(MySqlConnection cn, string sql, params object[] p) { var dt = FillDT(cn, sql, p); return dt != null && dt.Rows.Count > 0 ? dt.Rows[0] : null; }
        public static DataRow FillDR(string sql, MySqlConnection cn, params object[] p) { return FillDR(cn, sql, p); }
        public static DataRow FillDR(string sql, params object[] p) { return FillDR(null, sql, p); }
        public static DataRow FillDR(MySqlConnection cn, string sql, List<object> p) { return FillDR(cn, sql, p.ToArray()); }
        public static DataRow FillDR(string sql, MySqlConnection cn, List<object> p) { return FillDR(cn, sql, p.ToArray()); }
        public static DataRow FillDR(string sql, List<object> p) { return FillDR(null, sql, p.ToArray()); }

        /// <summary>An open reader (check it with IsValid); null when the statement fails.</summary>
        public static MySqlDataReader Reader(MySqlConnection cn, string sql, params object[] p) { return OpenReader(cn, sql, p); }
        public static MySqlDataReader Reader(string sql, MySqlConnection cn, params object[] p) { return OpenReader(cn, sql, p); }
        public static MySqlDataReader Reader(string sql, params object[] p) { return OpenReader(null, sql, p); }
        public static MySqlDataReader Reader(MySqlConnection cn, string sql, List<object> p) { return OpenReader(cn, sql, p.ToArray()); }
        public static MySqlDataReader Reader(string sql, MySqlConnection cn, List<object> p) { return OpenReader(cn, sql, p.ToArray()); }
        public static MySqlDataReader Reader(string sql, List<object> p) { return OpenReader(null, sql, p.ToArray()); }

        #endregion
    }
}
