using System.Collections.Generic;
using System.Data;

namespace tscore
{
    /// <summary>
    /// One row of ts_depts as a node of the DepartmentTree, with the users it holds directly.
    /// </summary>
    public class TS_Department : TS_TreeNode<TS_Department>, IUserDept
    {
        public int IdDept;
        public string DeptName;
        public int IdUpDept;
        /// <summary>False when the department lies outside the profile's scope (DepartmentTree.HighestVisibileDepartment).</summary>
        public bool IsVisibile = true;
        public List<TS_User> Users = new List<TS_User>();

        public TS_Department()
        {
            SubNodes = new List<TS_Department>();
            DeptName = "";
        }
        public TS_Department(int IdDept, string DeptName, int IdUpDept) : this()
        {
            this.IdDept = IdDept;
            this.DeptName = DeptName ?? "";
            this.IdUpDept = IdUpDept;
        }
        public TS_Department(DataRow dr) : this(System.Convert.ToInt32(dr["idDept"]), dr["deptName"].ToString(), System.Convert.ToInt32(dr["idUpDept"])) { }
        /// <summary>The department of ts_depts with that id, read on cn (its own connection when null).</summary>
        public TS_Department(string IdDept, MySql.Data.MySqlClient.MySqlConnection cn) : this()
        {
            this.IdDept = System.Convert.ToInt32(IdDept);
            DataRow dr = ToolKit.mysql.FillDR(cn, "SELECT deptName, idUpDept FROM ts_depts WHERE idDept = @id", this.IdDept);
            if (dr != null)
            {
                DeptName = dr["deptName"].ToString();
                IdUpDept = System.Convert.ToInt32(dr["idUpDept"]);
            }
        }

        public int id
        {
            get { return IdDept; }
            set { IdDept = value; }
        }
        public UserDeptType type { get { return UserDeptType.Dept; } }
        public bool IsMinimal { get; set; }
        public string FullName { get { return DeptName; } }
        public int parent_id { get { return IdUpDept; } }
        public int num { get { return IdDept; } }
    }
}
