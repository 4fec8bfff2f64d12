using System.Data;
using MySql.Data.MySqlClient;

namespace tscore
{
    /// <summary>
    /// The user as the pages hold it: a CTS_User that is also an IUserDept (id is the ts_users
    /// key, parent_id the department, num the user number).
    /// </summary>
    public class TS_User : CTS_User, IUserDept
    {
        public TS_User() : base() { }
        public TS_User(DataRow dr) : base(dr) { }
        /// <param name="UserID">ts_users.id</param>
        public TS_User(int UserID) : base(UserID) { }
        public TS_User(int UserID, bool idDB) : base(UserID, idDB) { }
        public TS_User(int UserID, bool idDB, MySqlConnection cn) : base(UserID, idDB, cn) { }

        public int id
        {
            get { return idUser_db; }
            set { idUser_db = value; }
        }
        public UserDeptType type { get { return UserDeptType.User; } }
        public int parent_id { get { return idDept; } }
        public int num { get { return idUser; } }
    }
}
