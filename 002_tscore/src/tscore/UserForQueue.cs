/*
 * Maps one ts_devices_users row into an object. It casts the unsigned nUser and idDevice columns
 * to int and turns an empty or database-null userBio into null.
 */
using System;
using ToolKit;
using System.Data;

namespace tscore
{
    public class UserForQueue
    {
        public Int32 nUser { get; set; }
        public Int32 idDevice { get; set; }
        public String data_hash { get; set; }
        public string bio_hash { get; set; }
        public UserForQueue(DataRow dr)
        {
            nUser = (int)dr.Field<uint>("nUser");
            idDevice = (int)dr.Field<uint>("idDevice");
            data_hash = dr["userHash"].ToString();
            bio_hash = dr["userBio"].ToString();
            if (bio_hash == "") { bio_hash = null; }
        }
    }
}
