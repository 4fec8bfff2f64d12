/*
 * Keeps the ts_devices_users table, which has one row per device and user number. Each row holds
 * the user's hash, an optional biometric hash, a JSON log of the hash parts, the writing machine's
 * name and an update time. A QueueAction carries a device id, a user number and an action. Save
 * sends insert and update actions to the static Update upsert and sends delete actions to Remove.
 * GetCTSUserListForQueue loads the enabled users that feed these calls, and Clear deletes rows by
 * user, by device or by both.
 */
using System;
using System.Collections.Generic;
using System.Security.Cryptography;
using System.Data;
using ToolKit;
using MySql.Data.MySqlClient;
using Newtonsoft.Json;
using CModule;
namespace tscore
{
    public class QueueAction
    {
        public int idDevice;
        public int nUser;
        public QueueActionType Action;

        public QueueAction(int _IdDevice, int _IdUser, QueueActionType _Action)
        {
            idDevice = _IdDevice;
            nUser = _IdUser;
            Action = _Action;
        }
        #region static methods

        /// <summary>
        /// Returns enabled users keyed by idUser; if two rows share an idUser, the later one wins.
        /// With GetBio true, GetBio is called on each user over the same connection before the user
        /// is stored.
        /// </summary>
        public static Dictionary<int, CTS_User> GetCTSUserListForQueue(MySqlConnection cn, bool GetBio = true)
        { 
            Dictionary<int, CTS_User> ret = new Dictionary<int, CTS_User>();
            DataTable dt = mysql.FillDT(cn, "SELECT id, idUser as num, name_first, name_last, username, idDept, Card, Pwd, isAdmin, tzGroup FROM ts_users WHERE Enabled = 1");

            foreach (var dr in dt.Rows)
            {
                CTS_User ctu = CTS_User.CreateUserForQueue((DataRow)dr);
                if (GetBio)
                {
                    ctu.GetBio(cn, true);
                }
                ret[ctu.idUser] = ctu;
            }
            dt.Dispose();
            return ret;
        }

        /// <summary>
        /// Returns false without any query when both filters are 0, so the default arguments never
        /// empty the table. A positive nUser and a non-zero idDevice each add one condition: the
        /// first uses WHERE and the second uses And. For example, nUser 5 and idDevice 2 give
        /// DELETE FROM ts_devices_users WHERE nUser = 5 And idDevice = 2.
        /// </summary>
        public static bool Clear(MySqlConnection cn, int nUser = 0, int idDevice = 0)
        {
            if (nUser == 0 && idDevice == 0)
            {
                return false;
            }

            string query = "DELETE FROM ts_devices_users";
            bool WhereClauses = false;
            if (nUser > 0)
            {
                if (!WhereClauses)
                {
                    query += " WHERE nUser = " + nUser;
                    WhereClauses = true;
                }
                else
                {
                    query += " And nUser = " + nUser;
                }
            }
            if (idDevice != 0)
            {
                if (!WhereClauses)
                {
                    query += " WHERE idDevice = " + idDevice;
                    WhereClauses = true;
                }
                else
                {
                    query += " And idDevice = " + idDevice;
                }
            }
            return mysql.Execute(query, cn);

        }

        /// <summary>
        /// Same as the overload above, on a connection from mysql.NewCN(false) that is disposed
        /// when the call returns.
        /// </summary>
        public static bool Clear(int nUser = 0, int idDevice = 0)
        {
            using (MySqlConnection cn = mysql.NewCN(false))
            {
                return Clear(cn, nUser, idDevice);
            }
        }

        #endregion

        #region instance methods

        /// <summary>
        /// InsertUser and UpdateUser both upsert the row; other action types do nothing.
        /// </summary>
        public void Save(MySqlConnection cn, CTS_User u)
        {
            // DeleteUser maps to Remove with u.idUser. An action outside these three cases falls
            // through without touching the database.
            switch (Action)
            {
                case QueueActionType.InsertUser:
                case QueueActionType.UpdateUser:
                    Update(cn, u, idDevice);
                    break;
                case QueueActionType.DeleteUser:
                    Remove(cn, u.idUser, idDevice);
                    break;
            }
        }

        #endregion

        /// <summary>
        /// Upserts the row for (idDevice, u.idUser): a COUNT on that pair picks INSERT when it is
        /// zero and UPDATE otherwise. On insert, userBio is written only when ignore_biometric is
        /// false and shortcut_PersonalInfo_use is set.
        /// </summary>
        public static void Update(MySqlConnection cn, CTS_User u, int idDevice, bool ignore_biometric = false)
        {
            bool with_bio = (!ignore_biometric && tsglobal.Iapp.shortcut_PersonalInfo_use);
            var serialized_hash = JsonConvert.SerializeObject(u.UserHashStrings, Formatting.None);
            
            //check if exists
            string query = "SELECT COUNT(*) FROM ts_devices_users WHERE idDevice = @idDev AND nUser = @nUser;";
            bool update = mysql.Scalar<int>(cn, query, idDevice, u.idUser) > 0;

            // Values are appended in the same order as their placeholders appear in the query text
            // built alongside them.
            List<Object> values = new List<object>();

            if (!update)
            {
                query = "INSERT INTO ts_devices_users (idDevice, nUser, userHash";
                values.AddRange(new Object[] { idDevice, u.idUser, u.UserHash });
                if (with_bio) { query += ", userBio"; }

                query += ", userHash_log, lastUpdatePC) VALUES (@idDev, @nUser, @uHash";
                if (with_bio)
                {
                    query += ", @uBio";
                    values.Add(u.BioHash);
                }
                query += ", @uHashLog, @PC);";
                values.AddRange(new Object[] { serialized_hash, Environment.MachineName });
                mysql.Execute(cn, query, values);
                return;
            }

            values.Add(u.UserHash);
            query = "UPDATE ts_devices_users SET userHash = @hash";
            // On this path, userBio is written whenever shortcut_PersonalInfo_use is set;
            // ignore_biometric is not read.
            if (tsglobal.Iapp.shortcut_PersonalInfo_use)
            {
                query += ", userBio = @bioHash";
                values.Add(u.BioHash);
            }

            query += ", userHash_log = @log, lastUpdatePC = @PC, lastUpdateDate = NOW() WHERE idDevice = @idDev AND nUser = @nUser";
            // The WHERE values come last because their placeholders follow the SET list. With
            // biometrics, the order is hash, bio, log, PC, idDevice, nUser.
            values.AddRange(new Object[] { serialized_hash, Environment.MachineName, idDevice, u.idUser });
            mysql.Execute(cn, query, values);
        }

        /// <summary>
        /// Deletes only the row for this device and user pair; if that row is absent, nothing
        /// changes.
        /// </summary>
        public static void Remove(MySqlConnection cn, Int32 nUser, Int32 idDevice)
        {
            mysql.Execute(cn, "DELETE FROM ts_devices_users WHERE idDevice = @idDevice AND nUser = @nUser;", idDevice, nUser);
        }
    }
}
