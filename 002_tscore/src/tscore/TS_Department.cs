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
