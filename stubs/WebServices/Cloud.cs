// Stand-in for the vendor's cloud (SmartAccess): the remote profiles of an account, the sessions of
// the program, the work codes it sends, the clockings made from the web or a phone and the
// profiles' requests. Everything the program sends is held in memory while the stand-in runs.
// The clockings and the requests a tester wants come from a plain file named by the environment
// variable SECURITY_CLOUD_RECORDS, read when the stand-in starts; one item a line (';'-separated,
// '#' starts a comment):
//   record;<user number>;<yyyy-MM-dd HH:mm:ss>;<direction 0 in, 1 out, 4 door>;<work code>;<latitude>;<longitude>;<accuracy>;<note>
//   request;<user number>;<yyyy-MM-dd>;<yyyy-MM-dd>      (a send_user_records request for that period)
// SECURITY_CLOUD_MAX_PROFILES: the profiles an account may hold (default 10).
// POST JSON to /cloud?acc=<account id>&p=...  with ts_command:
//   start_session -> a new session token ("0" without an account); ping_session -> 1 while the
//   session is open, else 0; stop_session -> 1.
//   With an open session (ts_session_token), else 0: set_workcodes -> 1; get_records -> the
//   clockings not cleared yet; clear_records (ids in ts_request_data) -> 1; get_requests -> the
//   requests not answered yet; send_user_records (ts_request_id, ts_request_token) -> 1.
//   get_all_profiles -> the account's profiles (no password); count_profiles -> current and maximum;
//   set_profile (ts_profile) -> 1 done, 0 unknown profile, 3 no free profile, 4 user number taken.
//   A profile whose deletion was asked (pro_state 2) goes away one day later.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Text.RegularExpressions;
using Newtonsoft.Json.Linq;

namespace WebServices
{
    public static class Cloud
    {
        static readonly List<JObject> profiles = new List<JObject>();
        static readonly List<JObject> records = new List<JObject>();
        static readonly List<JObject> requests = new List<JObject>();
        static readonly HashSet<string> sessions = new HashSet<string>();
        static JToken workcodes;
        static int last_profile;

        static Cloud()
        {
            string file = Environment.GetEnvironmentVariable("SECURITY_CLOUD_RECORDS");
            if (string.IsNullOrEmpty(file) || !File.Exists(file))
            {
                return;
            }

            foreach (string line in File.ReadAllLines(file))
            {
                string[] f = line.Split(';');
                if (f[0] == "record" && f.Length >= 9)
                {
                    records.Add(new JObject
                    {
                        ["rec_id"] = records.Count + 1,
                        ["rec_pro_usernumber"] = int.Parse(f[1]),
                        ["rec_date_creation"] = DateTime.ParseExact(f[2], "yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture),
                        ["rec_direction"] = int.Parse(f[3]),
                        ["rec_wrk_id"] = int.Parse(f[4]),
                        ["rec_latitude"] = f[5],
                        ["rec_longitude"] = f[6],
                        ["rec_accuracy"] = f[7],
                        ["rec_note"] = string.Join(";", f.Skip(8))
                    });
                }
                else if (f[0] == "request" && f.Length >= 4)
                {
                    requests.Add(new JObject
                    {
                        ["com_id"] = requests.Count + 1,
                        ["com_name"] = "send_user_records",
                        ["com_pro_usernumber"] = int.Parse(f[1]),
                        ["com_token"] = Guid.NewGuid().ToString("N"),
                        ["com_params"] = new JObject { ["date_start"] = f[2] + "T00:00:00", ["date_end"] = f[3] + "T23:59:59" }.ToString()
                    });
                }
            }
            Console.WriteLine("cloud: " + records.Count + " clockings, " + requests.Count + " requests from " + file);
        }

        public static string Answer(HttpListenerRequest request, JObject json, string command)
        {
            Match m = Regex.Match(request.Url.Query, @"acc=(\d+)");
            int acc = m.Success ? int.Parse(m.Groups[1].Value) : 0;
            string session = json != null ? (string)json["ts_session_token"] ?? "" : "";
            bool open = sessions.Contains(session);
            profiles.RemoveAll(p => (int)p["pro_state"] == 2 && (DateTime)p["pro_date_update"] < DateTime.Now.AddDays(-1));
            List<JObject> mine = profiles.Where(p => (int)p["pro_acc_id"] == acc).ToList();

            switch (command)
            {
                case "start_session":
                    if (acc == 0)
                    {
                        return "0";
                    }
                    string token = Guid.NewGuid().ToString("N");
                    sessions.Add(token);
                    return token;
                case "ping_session":
                    return open ? "1" : "0";
                case "stop_session":
                    sessions.Remove(session);
                    return "1";
                case "get_all_profiles":
                    return new JArray(mine.Select(p => { JObject c = (JObject)p.DeepClone(); c.Remove("pro_password"); return c; })).ToString();
                case "count_profiles":
                    return new JObject { ["current_profiles"] = mine.Count, ["max_profiles"] = MaxProfiles() }.ToString();
                case "set_profile":
                    return SetProfile(acc, mine, json["ts_profile"] as JObject);
            }

            if (!open)
            {
                return "0";
            }

            switch (command)
            {
                case "set_workcodes":
                    workcodes = JToken.Parse((string)json["ts_request_data"]);
                    Console.WriteLine("cloud: work codes " + workcodes.ToString(Newtonsoft.Json.Formatting.None));
                    return "1";
                case "get_records":
                    return new JArray(records).ToString();
                case "clear_records":
                    HashSet<int> ids = new HashSet<int>(JArray.Parse((string)json["ts_request_data"]).Select(t => (int)t));
                    records.RemoveAll(r => ids.Contains((int)r["rec_id"]));
                    return "1";
                case "get_requests":
                    return new JArray(requests).ToString();
                case "send_user_records":
                    requests.RemoveAll(r => (int)r["com_id"] == (int?)json["ts_request_id"] && (string)r["com_token"] == (string)json["ts_request_token"]);
                    Console.WriteLine("cloud: records of request " + json["ts_request_id"] + ": " + json["ts_request_data"]);
                    return "1";
                default:
                    return "0";
            }
        }

        static int MaxProfiles()
        {
            int max;
            return int.TryParse(Environment.GetEnvironmentVariable("SECURITY_CLOUD_MAX_PROFILES"), out max) ? max : 10;
        }

        static string SetProfile(int acc, List<JObject> mine, JObject sent)
        {
            if (acc == 0 || sent == null)
            {
                return "0";
            }

            int id = (int?)sent["pro_id"] ?? 0;
            int number = (int?)sent["pro_usernumber"] ?? 0;
            if (mine.Any(p => (int)p["pro_usernumber"] == number && (int)p["pro_id"] != id))
            {
                return "4";
            }

            JObject profile;
            if (id == 0)
            {
                if (mine.Count >= MaxProfiles())
                {
                    return "3";
                }
                profile = new JObject { ["pro_id"] = ++last_profile, ["pro_acc_id"] = acc, ["pro_usernumber"] = number, ["pro_state"] = 1 };
                profiles.Add(profile);
            }
            else
            {
                profile = mine.FirstOrDefault(p => (int)p["pro_id"] == id);
                if (profile == null)
                {
                    return "0";
                }
                profile["pro_state"] = (int?)sent["pro_state"] ?? 1;
            }

            profile["pro_username"] = (string)sent["pro_username"] ?? "";
            profile["pro_options"] = (int?)sent["pro_options"] ?? 0;
            if (!string.IsNullOrEmpty((string)sent["pro_password"]))
            {
                profile["pro_password"] = (string)sent["pro_password"];
            }
            profile["pro_date_update"] = DateTime.Now;
            return "1";
        }
    }
}
