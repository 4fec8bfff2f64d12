/*
 * Forwards each call, unchanged, to the member of the same name in ToolKit.mysql. The connection
 * string, parameter binding, connection handling and failure values all come from that class. This
 * module adds nothing of its own.
 */
using System.Collections.Generic;
using System.Data;
using MySql.Data.MySqlClient;

namespace MySql
{
    /// <summary>
    /// The VB writes ToolKit.mysql's calls also as MySql.X / mysql.X, which VB binds to the
    /// namespace MySql (of MySql.Data) before any Imports. As a module of that namespace this class
    /// makes those calls reach ToolKit.mysql.
    /// </summary>
    [Microsoft.VisualBasic.CompilerServices.StandardModule]
    public static class ToolKitMySql
    {
        /// <summary>
        /// Keeps no value of its own. Setting it changes ToolKit.mysql.ConnectionString, which
        /// every later call without a connection uses to open one.
        /// </summary>
        public static string ConnectionString { get { return ToolKit.mysql.ConnectionString; } set { ToolKit.mysql.ConnectionString = value; } }
        /// <summary>
        /// With open false the connection comes back closed, and ToolKit.mysql opens it when a
        /// query gets it.
        /// </summary>
        public static MySqlConnection NewCN(bool open = true) { return ToolKit.mysql.NewCN(open); }
        public static void AssignSQLParameters(ref MySqlCommand cmd, params object[] values) { ToolKit.mysql.AssignSQLParameters(ref cmd, values); }

        /// <summary>
        /// Connection first, second or absent all behave alike. A null connection makes
        /// ToolKit.mysql open and dispose one for this call only.
        /// </summary>
        public static bool Execute(MySqlConnection cn, string sql, params object[] p) { return ToolKit.mysql.Execute(cn, sql, p); }
        public static bool Execute(string sql, MySqlConnection cn, params object[] p) { return ToolKit.mysql.Execute(sql, cn, p); }
        public static bool Execute(string sql, params object[] p) { return ToolKit.mysql.Execute(sql, p); }
        /// <summary>
        /// ToolKit.mysql calls ToArray on the list, so a null list throws instead of meaning no
        /// values.
        /// </summary>
        public static bool Execute(MySqlConnection cn, string sql, List<object> p) { return ToolKit.mysql.Execute(cn, sql, p); }
        public static bool Execute(string sql, MySqlConnection cn, List<object> p) { return ToolKit.mysql.Execute(sql, cn, p); }
        public static bool Execute(string sql, List<object> p) { return ToolKit.mysql.Execute(sql, p); }

        /// <summary>
        /// Null comes back for no row, for a NULL value and for a failing statement alike.
        /// </summary>
        public static object Scalar(MySqlConnection cn, string sql, params object[] p) { return ToolKit.mysql.Scalar(cn, sql, p); }
        public static object Scalar(string sql, MySqlConnection cn, params object[] p) { return ToolKit.mysql.Scalar(sql, cn, p); }
        public static object Scalar(string sql, params object[] p) { return ToolKit.mysql.Scalar(sql, p); }
        public static object Scalar(MySqlConnection cn, string sql, List<object> p) { return ToolKit.mysql.Scalar(cn, sql, p); }
        public static object Scalar(string sql, MySqlConnection cn, List<object> p) { return ToolKit.mysql.Scalar(sql, cn, p); }
        public static object Scalar(string sql, List<object> p) { return ToolKit.mysql.Scalar(sql, p); }

        /// <summary>
        /// Gives an empty table when no row matches, and null only when the statement fails.
        /// </summary>
        public static DataTable FillDT(MySqlConnection cn, string sql, params object[] p) { return ToolKit.mysql.FillDT(cn, sql, p); }
        public static DataTable FillDT(string sql, MySqlConnection cn, params object[] p) { return ToolKit.mysql.FillDT(sql, cn, p); }
        public static DataTable FillDT(string sql, params object[] p) { return ToolKit.mysql.FillDT(sql, p); }
        public static DataTable FillDT(MySqlConnection cn, string sql, List<object> p) { return ToolKit.mysql.FillDT(cn, sql, p); }
        public static DataTable FillDT(string sql, MySqlConnection cn, List<object> p) { return ToolKit.mysql.FillDT(sql, cn, p); }
        public static DataTable FillDT(string sql, List<object> p) { return ToolKit.mysql.FillDT(sql, p); }

        /// <summary>
        /// When ToolKit.mysql opened the connection itself, closing the reader closes it too. A
        /// connection passed in already open stays open for the caller.
        /// </summary>
        public static MySqlDataReader Reader(MySqlConnection cn, string sql, params object[] p) { return ToolKit.mysql.Reader(cn, sql, p); }
        public static MySqlDataReader Reader(string sql, MySqlConnection cn, params object[] p) { return ToolKit.mysql.Reader(sql, cn, p); }
        public static MySqlDataReader Reader(string sql, params object[] p) { return ToolKit.mysql.Reader(sql, p); }
        public static MySqlDataReader Reader(MySqlConnection cn, string sql, List<object> p) { return ToolKit.mysql.Reader(cn, sql, p); }
        public static MySqlDataReader Reader(string sql, MySqlConnection cn, List<object> p) { return ToolKit.mysql.Reader(sql, cn, p); }
        public static MySqlDataReader Reader(string sql, List<object> p) { return ToolKit.mysql.Reader(sql, p); }
    }
}
