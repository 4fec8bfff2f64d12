using System;
using MySql.Data.MySqlClient;
using ToolKit;

namespace tscore
{
    /// <summary>
    /// The advanced options (Options › Advanced), one ts_settings row each (Val1 "1"/"0").
    /// </summary>
    public class TS_Advanced
    {
        internal const int cod_password = 1;
        internal const int cod_daynight = 2;
        private const int cod_users_autocreate = 3;
        private const int cod_personalinfo_use = 4;
        private const int cod_personalinfo_notify = 5;
        private const int cod_clocksync = 6;

        /// <summary>Users met on a device and missing from the database are created.</summary>
        public bool Users_AutoCreate { get; set; } = false;
        /// <summary>Biometric data (personal information) may be stored and sent to devices.</summary>
        public bool PersonalInfo_use { get; set; } = false;
        /// <summary>Tell the operator about personal information while its use is off.</summary>
        public bool PersonalInfo_notify { get; set; } = true;
        /// <summary>Set the devices' clock on connection.</summary>
        public bool ClockSync { get; set; } = true;

        public void Load(MySqlConnection cn = null)
        {
            Users_AutoCreate = Read(cn, cod_users_autocreate, Users_AutoCreate);
            PersonalInfo_use = Read(cn, cod_personalinfo_use, PersonalInfo_use);
            PersonalInfo_notify = Read(cn, cod_personalinfo_notify, PersonalInfo_notify);
            ClockSync = Read(cn, cod_clocksync, ClockSync);
        }

        public bool Save(MySqlConnection cn = null)
        {
            return Write(cn, cod_users_autocreate, Users_AutoCreate ? "1" : "0")
                && Write(cn, cod_personalinfo_use, PersonalInfo_use ? "1" : "0")
                && Write(cn, cod_personalinfo_notify, PersonalInfo_notify ? "1" : "0")
                && Write(cn, cod_clocksync, ClockSync ? "1" : "0");
        }

        /// <summary>The row's Val1 as a flag; current when the row is missing.</summary>
        private static bool Read(MySqlConnection cn, int cod, bool current)
        {
            object v = mysql.Scalar(cn, "SELECT Val1 FROM ts_settings WHERE Cod = @Cod", cod);
            return v == null ? current : v.ToString() == "1";
        }

        internal static bool Write(MySqlConnection cn, int cod, string val1, string val2 = "", string val3 = "")
        {
            return mysql.Execute(cn, "INSERT INTO ts_settings (Cod, Val1, Val2, Val3) VALUES (@Cod, @Val1, @Val2, @Val3) ON DUPLICATE KEY UPDATE Val1 = VALUES(Val1), Val2 = VALUES(Val2), Val3 = VALUES(Val3)",
                cod, val1, val2, val3);
        }
    }
}
