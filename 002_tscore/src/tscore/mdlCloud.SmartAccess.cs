using System;
using System.Collections.Generic;
using CModule;
using MySql.Data.MySqlClient;
using Newtonsoft.Json;
using ToolKit;

namespace tscore
{
    /// <summary>
    /// What SmartAccess exchanges with the cloud: remote profiles, remote clockings and the requests
    /// of the profiles (APP.Services.SmartAccess sends the commands), and the mails of the services.
    /// </summary>
    public static partial class mdlCloud
    {
        /// <summary>The cloud's address (settings.ini [WebServices] Cloud, else Url + "cloud").</summary>
        public static string ts_WebCloud
        {
            get { return WebAddress("Cloud", "cloud"); }
        }

        public partial class TS_WebCall
        {
            /// <summary>The profile a set_profile command creates (pro_id 0) or updates.</summary>
            public ts_web_profile ts_profile;
        }

        /// <summary>The session SmartAccess holds with the cloud.</summary>
        public class ts_web_session
        {
            public bool session_valid;
            public string session_token = "";
        }

        /// <summary>
        /// A remote profile: a user number of the account that may clock in from the web or a
        /// phone. Its rights travel packed in pro_options (ReadOptions / WriteOptionsToInt); pro_state
        /// 1 is active, 2 a deletion requested at pro_date_update.
        /// </summary>
        public class ts_web_profile
        {
            public const int option_geoloc = 1;
            public const int option_record = 2;
            public const int option_history = 4;

            public int pro_id;
            public int pro_acc_id;
            public int pro_usernumber;
            public string pro_username = "";
            public string pro_password = "";
            public int pro_state;
            public int pro_options;
            public DateTime? pro_date_update;

            [JsonIgnore] public bool pro_allow_geoloc;
            [JsonIgnore] public bool pro_allow_record;
            [JsonIgnore] public bool pro_allow_history;

            /// <summary>The rights from pro_options.</summary>
            public void ReadOptions()
            {
                pro_allow_geoloc = (pro_options & option_geoloc) != 0;
                pro_allow_record = (pro_options & option_record) != 0;
                pro_allow_history = (pro_options & option_history) != 0;
            }

            /// <summary>The rights packed into pro_options.</summary>
            public int WriteOptionsToInt()
            {
                pro_options = (pro_allow_geoloc ? option_geoloc : 0) | (pro_allow_record ? option_record : 0) | (pro_allow_history ? option_history : 0);
                return pro_options;
            }
        }

        /// <summary>
        /// A remote clocking. From the cloud rec_id is the cloud's id; once stored in
        /// ts_records_pending it is the row's id, and rec_state its gestito: 0 pending, 1 authorised
        /// (copied into ts_records), 2 rejected.
        /// </summary>
        public class ts_web_record
        {
            public int rec_id;
            public int rec_pro_usernumber;
            public DateTime rec_date_creation;
            public int rec_direction;
            public int rec_wrk_id;
            public string rec_note = "";
            public string rec_latitude = "";
            public string rec_longitude = "";
            public string rec_accuracy = "";
            public int rec_state;

            public bool autorizza()
            {
                using (MySqlConnection cn = mysql.NewCN(false))
                {
                    return autorizza(cn);
                }
            }

            /// <summary>
            /// A pending clocking becomes a cloud clocking of ts_records (with its note and its
            /// position) and is marked authorised; False when it is not pending or the clocking
            /// could not be written (one at the same time already exists).
            /// </summary>
            public bool autorizza(MySqlConnection cn)
            {
                if (rec_state != 0)
                {
                    return false;
                }

                TS_Record r = new TS_Record(RecordSource.UserGenarated)
                {
                    idUser = rec_pro_usernumber,
                    logCode = rec_wrk_id,
                    logMode = (int)TS_RecordMode.Cloud,
                    deviceNum = 0,
                    Valid = true
                };
                r.logTime = rec_date_creation;
                r.logAction = (ts_directions)rec_direction;
                if (!r.SQLInsert(cn, false, true))
                {
                    return false;
                }

                if (!string.IsNullOrEmpty(rec_note))
                {
                    new TS_Record_extra { IdLog = r.idLog, LogNote = rec_note, ShowNote = true }.SQLInsert(cn);
                }
                ts_geoloc geo = GetLocation();
                if (geo != null)
                {
                    geo.idLog = r.idLog;
                    geo.SQLInsert(cn);
                }

                return SetState(cn, 0, 1);
            }

            public bool rifiuta()
            {
                using (MySqlConnection cn = mysql.NewCN(false))
                {
                    return rifiuta(cn);
                }
            }

            /// <summary>A pending clocking is rejected (it stays in ts_records_pending).</summary>
            public bool rifiuta(MySqlConnection cn)
            {
                return SetState(cn, 0, 2);
            }

            public bool ripristina()
            {
                using (MySqlConnection cn = mysql.NewCN(false))
                {
                    return ripristina(cn);
                }
            }

            /// <summary>A rejected clocking is pending again.</summary>
            public bool ripristina(MySqlConnection cn)
            {
                return SetState(cn, 2, 0);
            }

            private bool SetState(MySqlConnection cn, int from, int to)
            {
                if (rec_state != from || !mysql.Execute(cn, "UPDATE ts_records_pending SET gestito = @to WHERE id = @id AND gestito = @from", to, rec_id, from))
                {
                    return false;
                }

                rec_state = to;
                return true;
            }

            /// <summary>Where the clocking was made; null when it came without a position.</summary>
            public ts_geoloc GetLocation()
            {
                if (string.IsNullOrEmpty(rec_latitude) || string.IsNullOrEmpty(rec_longitude))
                {
                    return null;
                }

                return new ts_geoloc { Latitude = rec_latitude, Longitude = rec_longitude, Accuracy = rec_accuracy ?? "" };
            }
        }

        /// <summary>
        /// A request a profile made on the cloud (com_name, e.g. send_user_records), answered with
        /// com_token and com_id; its parameters come as JSON in com_params.
        /// </summary>
        public class ts_web_request
        {
            public int com_id;
            public string com_name = "";
            public int com_pro_usernumber;
            public string com_token = "";
            public string com_params = "";

            [JsonIgnore]
            public ts_web_request_params com_params_obj
            {
                get { return (string.IsNullOrEmpty(com_params) ? null : common.FromJson<ts_web_request_params>(com_params)) ?? new ts_web_request_params(); }
            }
        }

        /// <summary>The parameters of a request: a period, both ends included.</summary>
        public class ts_web_request_params
        {
            public DateTime? date_start;
            public DateTime? date_end;

            /// <summary>Both ends given, in order.</summary>
            [JsonIgnore]
            public bool validate_dates
            {
                get { return date_start.HasValue && date_end.HasValue && date_start.Value <= date_end.Value; }
            }
        }

        /// <summary>A mail sent through the services (send_mail).</summary>
        public class ts_web_send_mail
        {
            public string ts_command = "send_mail";
            public List<mail_address> MailTo = new List<mail_address>();
            public mail_address MailFrom;
            public string MailSubject = "";
            public string MailBody = "";

            /// <summary>True when the services took the mail.</summary>
            public bool Send()
            {
                SecureReq req = new SecureReq(ts_WebServices, mdlComune.APP?.ProxyConf?.Proxy);
                req.Receive(common.ToJson(this), false);
                return req.content == "1";
            }
        }
    }
}

namespace CModule
{
    public class mail_address
    {
        public string address;
        public string name;

        public mail_address(string address, string name)
        {
            this.address = address;
            this.name = name;
        }
    }
}
