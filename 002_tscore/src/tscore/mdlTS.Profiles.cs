using System.Collections.Generic;
using System.Data;
using MySql.Data.MySqlClient;

namespace tscore
{
    public static partial class mdlTS
    {
        /// <summary>
        /// The operator profiles: the built-in administrator (id 0) first, then those of
        /// ts_profiles by level (highest first) and name. Without all, only the operator levels
        /// the profiles page manages (2 and above).
        /// </summary>
        public static List<TS_Profile> GetAllProfiles(MySqlConnection cn, bool all)
        {
            var list = new List<TS_Profile> { new TS_Profile(0) };
            DataTable dt = ToolKit.mysql.FillDT(cn, "SELECT * FROM ts_profiles WHERE pro_plevel >= @min ORDER BY pro_plevel DESC, pro_name, pro_id",
                all ? 0 : (int)profile_level.Operator_2);
            if (dt != null)
                foreach (DataRow dr in dt.Rows)
                    list.Add(new TS_Profile(dr));
            return list;
        }

        public static List<TS_Profile> GetAllProfiles(bool all)
        {
            using (var cn = ToolKit.mysql.NewCN(false))
                return GetAllProfiles(cn, all);
        }

        /// <summary>The names of the profile levels 0..6 in the program's language ("it" or "en").</summary>
        public static string[] profile_names(string lang)
        {
            if (lang == "en")
                return new[] { "", "User", "Operator", "Office head", "General manager", "General manager", "Administrator" };
            return new[] { "", "Utente", "Operatore", "Capo ufficio", "General manager", "General manager", "Amministratore" };
        }
    }
}
