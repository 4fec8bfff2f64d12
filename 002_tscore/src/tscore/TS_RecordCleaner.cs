using System;
using System.Collections.Generic;
using MySql.Data.MySqlClient;

namespace tscore
{
    /// <summary>What the cleaner removes: everything up to EndDate, everything, or StartDate..EndDate.</summary>
    public enum clear_command
    {
        keep_last_year,
        clean_all,
        clean_range
    }

    /// <summary>
    /// Deletes the clockings (ts_records, with their notes, positions and change history) of the
    /// chosen users in the chosen period; with DeleteShadow also the trace of what was
    /// downloaded from the terminals (ts_records_shadow), so a new download brings them back.
    /// </summary>
    public class TS_RecordCleaner
    {
        public class UserCleanedEventArgs : EventArgs
        {
            public TS_User User;
        }

        public clear_command CommandType;
        public DateTime StartDate;
        public DateTime EndDate;
        public bool DeleteShadow;
        public List<TS_User> UsersToClear = new List<TS_User>();

        /// <summary>Raised after each user's clockings are deleted.</summary>
        public event Action<UserCleanedEventArgs> UserDeleted;

        public void Clean()
        {
            using (var cn = ToolKit.mysql.NewCN())
                Clean(cn);
        }

        public void Clean(MySqlConnection cn)
        {
            // Both ends are included: the caller gives 23:59:59 as the last second of EndDate.
            string period;
            object[] range;
            switch (CommandType)
            {
                case clear_command.clean_all:
                    period = "";
                    range = new object[0];
                    break;
                case clear_command.clean_range:
                    period = " AND logTime >= @start AND logTime <= @end";
                    range = new object[] { StartDate, EndDate };
                    break;
                default:
                    period = " AND logTime <= @end";
                    range = new object[] { EndDate };
                    break;
            }

            foreach (var user in UsersToClear)
            {
                var p = new List<object> { user.idUser };
                p.AddRange(range);
                string sel = "SELECT idLog FROM ts_records WHERE idUser = @user" + period;
                // The dependent rows go first, while the clockings that key them are still there.
                ToolKit.mysql.Execute(cn, "DELETE FROM ts_records_extra WHERE idLog IN (" + sel + ")", p);
                ToolKit.mysql.Execute(cn, "DELETE FROM ts_records_geoloc WHERE idLog IN (" + sel + ")", p);
                ToolKit.mysql.Execute(cn, "DELETE FROM ts_records_history WHERE idLog IN (" + sel + ")", p);
                ToolKit.mysql.Execute(cn, "DELETE FROM ts_records WHERE idUser = @user" + period, p);
                if (DeleteShadow)
                    ToolKit.mysql.Execute(cn, "DELETE FROM ts_records_shadow WHERE idUser = @user" + period, p);

                UserDeleted?.Invoke(new UserCleanedEventArgs { User = user });
            }
        }
    }
}
