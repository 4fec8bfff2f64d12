/*
 * Checks the static mysql helper against a throwaway MySQL database, covering how values bind to
 * placeholders, insert ids, what comes back when no row matches or a statement fails, and the
 * readiness check. MySqlDb is an xUnit class fixture: it is built once before these tests, points
 * the static mysql.ConnectionString at its database and creates table t. Every test here works
 * through that shared static and adds rows to the same t. Assertions therefore match on values
 * such as n or s that only one test writes, rather than on row counts.
 */
using System;
using System.Collections.Generic;
using System.Data;
using MySql.Data.MySqlClient;
using TestSupport;
using ToolKit;
using Xunit;

namespace ToolKit.Tests
{
    // A database of its own (dropped at the end), with one plain table for the binding rules.
    public class MySqlDb : IDisposable
    {
        /// <summary>
        /// Owns the temporary database; its connection string feeds the static helper, and Dispose
        /// hands it back.
        /// </summary>
        public readonly TestDatabase Db = new TestDatabase();

        public MySqlDb()
        {
            // Must be set before the CREATE TABLE below, because the helper takes its target from
            // this static and not from an argument.
            mysql.ConnectionString = Db.ConnectionString;
            mysql.Execute("CREATE TABLE t (id INT AUTO_INCREMENT PRIMARY KEY, n INT, s VARCHAR(50), d DATETIME NULL)");
        }

        public void Dispose()
        {
            Db.Dispose();
        }
    }

    /// <summary>
    /// The fixture is never taken in a constructor. Declaring IClassFixture is enough for xUnit to
    /// build MySqlDb before these tests run and to set the connection string.
    /// </summary>
    public class MySqlTests : IClassFixture<MySqlDb>
    {
        enum Dir { In = 1, Out = 2 }

        [Fact]
        public void Placeholders_are_bound_by_position_in_every_form()
        {
            // Names mean nothing: the n-th distinct @name gets the n-th value.
            Assert.True(mysql.Execute("INSERT INTO t (s, n) VALUES (@zz, @aa)", "pos", 7));
            // The placeholder here is @x, not @zz, yet it still receives "pos": only the position
            // counts.
            Assert.Equal(7, mysql.Scalar<int>("SELECT n FROM t WHERE s = @x", "pos"));
            using (var cn = mysql.NewCN(false))
            {
                // NewCN(false) hands back a connection that is still closed. The calls below are
                // expected to work on it without any explicit Open.
                Assert.Equal(ConnectionState.Closed, cn.State);
                // A List is spread over the placeholders, not bound as one value; enums go in as numbers.
                Assert.True(mysql.Execute(cn, "INSERT INTO t (n, s, d) VALUES (@1, @2, @3)", new List<object> { Dir.Out, "list", new DateTime(2024, 5, 6) }));
                // Connection and SQL are accepted in either order. Dir.Out was stored as 2, so
                // WHERE n = 2 finds the row inserted just above.
                Assert.True(mysql.Execute("UPDATE t SET s = @s WHERE n = @n", cn, new List<object> { "list2", 2 }));
                // Dir.Out binds as 2 here too, so the lookup reaches the same row; FillDR returns
                // that single row.
                DataRow r = mysql.FillDR(cn, "SELECT * FROM t WHERE n = @n", Dir.Out);
                Assert.Equal("list2", r["s"]);
                // The DATETIME value read back must be equal to the bound DateTime, so no part of
                // the date is lost.
                Assert.Equal(new DateTime(2024, 5, 6), r["d"]);
                // A name used twice takes one value; '@' inside quotes and @@ variables are no placeholders.
                Assert.Equal(1L, mysql.Scalar(cn, "SELECT COUNT(*) FROM t WHERE (s = @q OR s = CONCAT(@q, '2')) AND s <> '@no' AND @@autocommit = 1", "list"));
            }
        }

        [Fact]
        public void Execute_ReturnInsert_gives_the_new_id()
        {
            using (var cn = mysql.NewCN())
            {
                // Returns the AUTO_INCREMENT id of the row just written on this connection.
                int a = mysql.Execute_ReturnInsert(cn, "INSERT INTO t (n) VALUES (@n)", 100);
                int b = mysql.Execute_ReturnInsert("INSERT INTO t (n, s) VALUES (@n, @s)", cn, new List<object> { 101, "b" });
                Assert.True(a > 0);
                // Both inserts run back to back on one connection, so with the table's step of one
                // the second id is exactly one above the first.
                Assert.Equal(a + 1, b);
                // Reading the row by id b must give 101, the n written in the second insert.
                Assert.Equal(101, mysql.Scalar<int>(cn, "SELECT n FROM t WHERE id = @id", b));
            }
        }

        [Fact]
        public void No_row_gives_null_or_default()
        {
            // Ids are generated from 1 upward, so id -5 never matches a row.
            const string none = "SELECT n FROM t WHERE id = @id";
            Assert.Null(mysql.Scalar(none, -5));
            Assert.Null(mysql.Scalar<int?>(none, -5));
            // With no row, the generic Scalar gives default(T): 0 for int, while nullable and
            // reference types give null.
            Assert.Equal(0, mysql.Scalar<int>(none, -5));
            Assert.Null(mysql.Scalar<byte[]>(none, -5));
            Assert.Null(mysql.FillDR(none, -5));
            // FillDT still returns a table, just one with no rows, whereas FillDR above returns
            // null.
            Assert.Empty(mysql.FillDT(none, -5).Rows);
            using (var cn = new MySqlConnection(mysql.ConnectionString))
            {
                // The connection is passed in unopened. An empty result must still give a reader
                // object, with IsValid false, rather than null.
                MySqlDataReader rd = mysql.Reader(none, cn, -5);
                Assert.NotNull(rd);
                Assert.False(rd.IsValid());
                rd.Close();
            }
        }

        [Fact]
        public void A_failing_statement_gives_false_minus_one_or_null()
        {
            const string bad = "INSERT INTO nosuchtable (n) VALUES (@n)";
            Assert.False(mysql.Execute(bad, 1));
            using (var cn = mysql.NewCN(false))
            {
                Assert.False(mysql.Execute(cn, bad, 1));
                // Execute_ReturnInsert signals failure with -1, which can never be a real
                // AUTO_INCREMENT id.
                Assert.Equal(-1, mysql.Execute_ReturnInsert(cn, bad, 1));
                Assert.Null(mysql.Scalar(cn, "SELECT n FROM nosuchtable"));
                Assert.Null(mysql.FillDT(cn, "SELECT n FROM nosuchtable"));
                // Scalar, FillDT and Reader all give null on a server error; none of them throws.
                Assert.Null(mysql.Reader("SELECT n FROM nosuchtable", cn));
                // The connection stays usable after a failure.
                Assert.True(mysql.Execute(cn, "INSERT INTO t (n) VALUES (@n)", 300));
            }
        }

        [Fact]
        public void CheckReadyToRun_needs_a_database_that_answers()
        {
            // The connection string is saved first, because the class fixture's setting must be
            // back in place for the other tests.
            string good = mysql.ConnectionString;
            Assert.True(common.CheckReadyToRun);
            // Nothing is expected to listen on port 1, so the connection attempt fails and
            // CheckReadyToRun must report false.
            mysql.ConnectionString = "server=127.0.0.1;port=1;user id=x;password=x;SslMode=None";
            try
            {
                Assert.False(common.CheckReadyToRun);
            }
            finally
            {
                // Restored in finally so that a failed assertion does not leave the static helper
                // pointing at the dead server.
                mysql.ConnectionString = good;
            }
        }
    }
}
