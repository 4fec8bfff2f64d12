/*
 * Holds two per-user flags, both true by default, stored in ts_users_rules and linked to a
 * ts_users row id. They are loaded from a joined user row or with a separate query. Save updates
 * the rule row when its id is known and inserts one otherwise, keeping the new id so that later
 * saves update that row.
 */
using MySql.Data.MySqlClient;
using System.Data;
using ToolKit;

namespace tscore
{
    public class TS_User_Rules
    {
        int rls_id;
        /// <summary>
        /// The ts_users.id that the rule row belongs to. While it is 0, Save writes nothing.
        /// </summary>
        int db_user_index;

        /// <summary>set to false to exclude user from department plan table</summary>
        public bool use_dept_plan = true;
        public bool use_dept_abs = true;

        public TS_User_Rules()
        {
            db_user_index = 0;
        }

        public TS_User_Rules(DataRow Dr)
        {
            // The joined row's "id" column belongs to ts_users. Rule columns are null when the
            // left join found no rule row, so rls_id stays 0 and the flags stay true.
            this.db_user_index = Dr.Field<int>("id");

            this.rls_id = ToolKit.common.IsDBNullOrNothing(Dr["rls_id"]) ? 0 : Dr.Field<int>("rls_id");
            this.use_dept_plan = ToolKit.common.IsDBNullOrNothing(Dr["rls_use_dept_plan"]) ? true : Dr.Field<bool>("rls_use_dept_plan");
            this.use_dept_abs = ToolKit.common.IsDBNullOrNothing(Dr["rls_use_dept_abs"]) ? true : Dr.Field<bool>("rls_use_dept_abs");
        }

        /// <summary>Reads user extra rules through user id, populates instance</summary>
        /// <param name="user_dbid">ts_users.id</param>
        public TS_User_Rules(int user_dbid, ref MySqlConnection conn)
        {
            this.db_user_index = user_dbid;

            // With no valid user id, the database is not queried and the flags keep their
            // defaults.
            if (this.db_user_index > 0)
            {
                var rows = ToolKit.mysql.Reader("Select * FROM ts_users_rules WHERE rls_user_index = @rls_user_index LIMIT 1", conn, this.db_user_index);
                if (rows.IsValid())
                {
                    rows.Read();

                    this.rls_id = rows.GetInt32("rls_id");
                    use_dept_plan = ToolKit.common.IsDBNullOrNothing(rows["rls_use_dept_plan"]) ? true : rows.GetBoolean("rls_use_dept_plan");
                    use_dept_abs = ToolKit.common.IsDBNullOrNothing(rows["rls_use_dept_abs"]) ? true : rows.GetBoolean("rls_use_dept_abs");
                }
                rows.Close();
            }
        }

        public void Save()
        {
            using (var conn = ToolKit.mysql.NewCN())
                Save(conn);
        }

        /// <summary>saves / updates rules for user</summary>
        /// <param name="cn">database conection</param>
        public void Save(MySqlConnection cn)
        {
            // If rls_id is unset, a row is inserted and its id is stored, so a second Save runs
            // the update branch.
            if (this.db_user_index > 0)
            {
                if (this.rls_id > 0)
                {
                    ToolKit.mysql.Execute("UPDATE ts_users_rules Set " +
                        "rls_use_dept_plan = @use_d_plan, " +
                        "rls_use_dept_abs = @use_a_abs " +
                        "WHERE rls_id = @id", cn, new object[] { this.use_dept_plan, this.use_dept_abs, this.rls_id });
                }
                else
                {
                    var q = "INSERT INTO ts_users_rules (rls_user_index, rls_use_dept_plan, rls_use_dept_abs) VALUES (@user_index, @usedept, @use_a_abs)";

                    this.rls_id = ToolKit.mysql.Execute_ReturnInsert(q, cn, new object[] { this.db_user_index, this.use_dept_plan, this.use_dept_abs });
                }
            }
        }

    }
}
