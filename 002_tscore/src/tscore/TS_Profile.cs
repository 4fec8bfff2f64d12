using System;
using System.Data;
using MySql.Data.MySqlClient;

namespace tscore
{
    /// <summary>
    /// An operator profile of ts_profiles: its level, the department it may see (with everything
    /// below it) and its password hash. Profile 0 is the built-in administrator that stands when
    /// no profile is defined; it is not stored.
    /// </summary>
    public class TS_Profile
    {
        public int id;
        public string name = "";
        public string email = "";
        public int plevel;
        public string md5psw = "";
        public int dept;

        /// <summary>Profile 0 is the built-in administrator (department 1); any other id is read from ts_profiles.</summary>
        public TS_Profile(int id)
        {
            this.id = id;
            if (id == 0)
            {
                name = "Amministratore";
                plevel = (int)profile_level.AMMINISTRATORE;
                dept = 1;
                return;
            }
            var dr = ToolKit.mysql.FillDR("SELECT * FROM ts_profiles WHERE pro_id = @id", id);
            if (dr != null)
                Load(dr);
        }

        public TS_Profile(DataRow dr)
        {
            Load(dr);
        }

        private void Load(DataRow dr)
        {
            id = Convert.ToInt32(dr["pro_id"]);
            name = dr["pro_name"].ToString();
            email = dr["pro_email"].ToString();
            plevel = Convert.ToInt32(dr["pro_plevel"]);
            md5psw = dr["pro_md5psw"].ToString();
            dept = Convert.ToInt32(dr["pro_dept"]);
        }

        /// <summary>The level's name as the profiles page shows it.</summary>
        public string get_plevel
        {
            get
            {
                var names = mdlTS.profile_names(mdlComune.APP?.Lang);
                return plevel >= 0 && plevel < names.Length ? names[plevel] : plevel.ToString();
            }
        }

        /// <summary>
        /// Inserts a new profile (id 0, which then gets its key) or updates it. An empty hash is
        /// stored as the hash of the empty password, which marks an open profile.
        /// </summary>
        public bool Save(MySqlConnection cn)
        {
            if (id == 0)
            {
                int newId = ToolKit.mysql.Execute_ReturnInsert(cn, "INSERT INTO ts_profiles (pro_name, pro_plevel, pro_md5psw, pro_email, pro_dept) VALUES (@name, @plevel, @md5psw, @email, @dept)",
                    name, plevel, md5psw, email, dept);
                if (newId <= 0)
                    return false;
                id = newId;
            }
            if (string.IsNullOrEmpty(md5psw))
                md5psw = mdlComune.CryptProfPwdMD5(id, "");
            return ToolKit.mysql.Execute(cn, "UPDATE ts_profiles SET pro_name = @name, pro_plevel = @plevel, pro_md5psw = @md5psw, pro_email = @email, pro_dept = @dept WHERE pro_id = @id",
                name, plevel, md5psw, email, dept, id);
        }

        public bool Remove(MySqlConnection cn)
        {
            if (id <= 0)
                return false;
            return ToolKit.mysql.Execute(cn, "DELETE FROM ts_profiles WHERE pro_id = @id", id);
        }
    }
}
