using System;
using System.Data;
using MySql.Data.MySqlClient;
using ToolKit;

namespace tscore
{
    /// <summary>
    /// One row of ts_rules: the rule rls_code of a user or department (rls_subj_id is
    /// IUserDept.id, rls_subj_type its UserDeptType), its settings as JSON in rls_data. A rule
    /// that is not stored (exist false) means the subject inherits it.
    /// </summary>
    public class TS_Rule
    {
        public int Id;
        public mdlTS.TS_Rules_Codes Code;
        public int SubjectId;
        public UserDeptType SubjectType;
        /// <summary>The rule's settings (JSON); for TS_Rounding the rounding fields of TS_TimeSettings.</summary>
        public string Data = "";

        public TS_Rule()
        {
        }

        public TS_Rule(DataRow dr)
        {
            Read(dr);
        }

        /// <summary>Reads the subject's rule; when there is none, exist stays false.</summary>
        public TS_Rule(mdlTS.TS_Rules_Codes Code, int SubjectId, UserDeptType SubjectType, MySqlConnection cn = null)
        {
            this.Code = Code;
            this.SubjectId = SubjectId;
            this.SubjectType = SubjectType;
            DataRow dr = mysql.FillDR(cn, "SELECT * FROM ts_rules WHERE rls_code = @code AND rls_subj_id = @id AND rls_subj_type = @type LIMIT 1",
                (int)Code, SubjectId, (int)SubjectType);
            if (dr != null)
                Read(dr);
        }

        private void Read(DataRow dr)
        {
            Id = Convert.ToInt32(dr["rls_id"]);
            Code = (mdlTS.TS_Rules_Codes)Convert.ToInt32(dr["rls_code"]);
            SubjectId = Convert.ToInt32(dr["rls_subj_id"]);
            SubjectType = (UserDeptType)Convert.ToInt32(dr["rls_subj_type"]);
            Data = dr["rls_data"] is DBNull ? "" : dr["rls_data"].ToString();
        }

        /// <summary>True when the subject has its own rule stored.</summary>
        public bool exist
        {
            get { return Id > 0; }
        }

        /// <summary>Stores the rule: updates its row, or inserts one and keeps the new id.</summary>
        public bool Save(MySqlConnection cn = null)
        {
            if (Id > 0)
                return mysql.Execute(cn, "UPDATE ts_rules SET rls_data = @data WHERE rls_id = @id", Data, Id);
            Id = mysql.Execute_ReturnInsert(cn, "INSERT INTO ts_rules (rls_code, rls_subj_id, rls_subj_type, rls_data) VALUES (@code, @id, @type, @data)",
                (int)Code, SubjectId, (int)SubjectType, Data);
            if (Id < 0)
                Id = 0;
            return Id > 0;
        }

        /// <summary>Removes the subject's rule (it then inherits again).</summary>
        public bool delete(MySqlConnection cn = null)
        {
            bool done = mysql.Execute(cn, "DELETE FROM ts_rules WHERE rls_code = @code AND rls_subj_id = @id AND rls_subj_type = @type",
                (int)Code, SubjectId, (int)SubjectType);
            if (done)
                Id = 0;
            return done;
        }
    }
}
