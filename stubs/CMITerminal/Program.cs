// Stand-in for the CMI iris/face terminal that AlraTo.Client's UMXClient drives (devList_CMI):
// the terminal's HTTP JSON interface (the /1.0/ paths of IRestClient) and its UDP discovery reply.
// It starts as an empty device and keeps in memory what the client writes to it (users, subjects,
// faces, config values, files, camera mode, the lock password), so that a later read returns it.
// What only a person at the terminal could put there (logs, match data, captures, a preview, more
// users or faces) comes from a plain JSON file read at start, named by the second argument or by
// CMI_TERMINAL_DATA, with any of the keys
//   "logs", "subjects", "user-info", "faces", "match-data", "captures" (arrays of the terminal's
//   JSON records, e.g. {"id":1,"event_type":"Recognition","timestamp":"2026-01-02T08:00:00",
//   "user_uuid":"7","info":"","additional_data":"Accepted/Iris","key":"f1"}), "config" (array of
//   {"title","string","int","float","bool"}), "files" (object: file name -> base64 content),
//   "preview" (the /1.0/preview record). A file never written reads as empty.
// A log's "key" is the function key the person pressed (f1...f5): the log keeps, as "ta_key", the
// T&A value the terminal has for that key (config launcher.auth.takey.f1...) when it is first read.
// Settings: HTTP port = first argument, else CMI_TERMINAL_PORT, else 9980 (on 127.0.0.1);
// CMI_TERMINAL_SERIAL (serial number, default CMI0000001), CMI_TERMINAL_VERSION (default 1.2.34),
// CMI_TERMINAL_DISCOVERY_PORT (UDP on 127.0.0.1, default 9900; 0 = none).
// The lock: POST /1.0/lock with the account (root and the client's default password until changed
// by /1.0/lock/chpasswd) -> lock_uid; wrong account -> 400; a lock held by another client -> 409
// (a lock lapses after 60 s without a call); PUT steals it. Every other call but version, test and
// heartbeat must carry the current lock_uid, else 401. Unknown items -> 404, an item added twice -> 409.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using Newtonsoft.Json.Linq;

namespace CMITerminal
{
    /// <summary>
    /// Main loads its settings and the start data into the shared static lists, config and files,
    /// starts the UDP discovery responder on a background thread, then hands each HTTP request to
    /// the thread pool. Serve parses the body as JSON only when it begins with a brace, and calls
    /// Answer while holding sync, so requests change the shared state one at a time. A null reply
    /// is sent as an empty body, and an exception becomes status 500. Answer drops the first path
    /// segment and settles version, heartbeat and lock calls before it checks lock_uid. It then
    /// dispatches on the next segment to handlers that edit the lists in place, and list reads are
    /// paged through Page.
    /// </summary>
    class Program
    {
        static readonly object sync = new object();
        static string serial, version, account = "root", password = "<default-password>", lockUid, cameraMode = "Recog", deviceTime;
        static DateTime lockSeen;
        static bool cameraStarted, audioEnabled;
        static int recordVersion;
        static readonly Dictionary<string, List<JObject>> lists = new Dictionary<string, List<JObject>>();
        static readonly Dictionary<string, JObject> config = new Dictionary<string, JObject>();
        static readonly Dictionary<string, string> files = new Dictionary<string, string>();
        static JObject preview = new JObject();

        static void Main(string[] args)
        {
            int port = int.Parse(args.Length > 0 ? args[0] : Env("CMI_TERMINAL_PORT", "9980"));
            serial = Env("CMI_TERMINAL_SERIAL", "CMI0000001");
            version = Env("CMI_TERMINAL_VERSION", "1.2.34");
            foreach (string name in new[] { "logs", "subjects", "user-info", "faces", "match-data", "captures" })
                lists[name] = new List<JObject>();
            string data = args.Length > 1 ? args[1] : Env("CMI_TERMINAL_DATA", "");
            if (data != "")
                Load(JObject.Parse(File.ReadAllText(data)));

            int discoveryPort = int.Parse(Env("CMI_TERMINAL_DISCOVERY_PORT", "9900"));
            if (discoveryPort > 0)
                new Thread(() => Discovery(discoveryPort)) { IsBackground = true }.Start();

            HttpListener listener = new HttpListener();
            listener.Prefixes.Add("http://127.0.0.1:" + port + "/");
            listener.Start();
            Console.WriteLine("CMI terminal stand-in on http://127.0.0.1:" + port + "/ (serial " + serial + ")");
            while (true)
            {
                HttpListenerContext context = listener.GetContext();
                ThreadPool.QueueUserWorkItem(_ => Serve(context));
            }
        }

        static string Env(string name, string fallback)
        {
            return Environment.GetEnvironmentVariable(name) ?? fallback;
        }

        static void Load(JObject data)
        {
            foreach (var list in lists)
                if (data[list.Key] is JArray)
                    list.Value.AddRange(data[list.Key].Children<JObject>());
            if (data["config"] is JArray)
                foreach (JObject c in data["config"])
                    config[(string)c["title"]] = c;
            if (data["files"] is JObject)
                foreach (var f in (JObject)data["files"])
                    files[f.Key] = (string)f.Value;
            if (data["preview"] is JObject)
                preview = (JObject)data["preview"];
        }

        /// <summary>
        /// Answers the discovery probe (byte 0 = 0x0A) with the 1024-byte DISCOVERY_MSG of this terminal.
        /// </summary>
        static void Discovery(int port)
        {
            UdpClient udp;
            try
            {
                udp = new UdpClient(new IPEndPoint(IPAddress.Loopback, port));
            }
            catch (SocketException ex)
            {
                Console.WriteLine("No discovery on UDP " + port + ": " + ex.Message);
                return;
            }
            while (true)
            {
                IPEndPoint sender = null;
                byte[] probe = udp.Receive(ref sender);
                if (probe.Length == 0 || probe[0] != 0x0A)
                    continue;
                byte[] reply = new byte[1024];
                reply[0] = 0x0A;
                Action<string, int, int> put = (s, at, max) => Encoding.ASCII.GetBytes(s, 0, Math.Min(s.Length, max - 1), reply, at);
                put("00:00:00:00:00:00", 1, 32);
                put("0", 33, 6);
                put("lo", 39, 16);
                put("127.0.0.1", 55, 32);
                put("255.0.0.0", 119, 32);
                put("CMITerminal", 151, 32);
                put(version, 183, 16);
                put(serial, 199, 16);
                put(version, 295, 16);
                udp.Send(reply, reply.Length, sender);
            }
        }

        static void Serve(HttpListenerContext context)
        {
            int status = 200;
            JToken reply = null;
            try
            {
                string body = new StreamReader(context.Request.InputStream, Encoding.UTF8).ReadToEnd();
                lock (sync)
                    reply = Answer(context.Request, body.Trim().StartsWith("{") ? JObject.Parse(body) : null, out status);
            }
            catch (Exception ex)
            {
                status = 500;
                Console.WriteLine(ex);
            }
            try
            {
                context.Response.StatusCode = status;
                context.Response.ContentType = "application/json";
                byte[] bytes = Encoding.UTF8.GetBytes(reply != null ? reply.ToString(Newtonsoft.Json.Formatting.None) : "");
                context.Response.ContentLength64 = bytes.Length;
                context.Response.OutputStream.Write(bytes, 0, bytes.Length);
                context.Response.Close();
            }
            catch (HttpListenerException)
            {
            }
        }

        static JToken Answer(HttpListenerRequest request, JObject body, out int status)
        {
            status = 200;
            string method = request.HttpMethod;
            string[] p = request.Url.AbsolutePath.Trim('/').Split('/').Skip(1).Select(Uri.UnescapeDataString).ToArray();
            var q = request.QueryString;
            string path = string.Join("/", p);
            if (p.Length == 0)
                return Fail(404, out status);
            bool held = lockUid != null && DateTime.Now - lockSeen < TimeSpan.FromSeconds(60);

            if (path == "version" || path == "test")
                return new JObject { ["version"] = version };
            if (path == "heartbeat")
            {
                if (held)
                    lockSeen = DateTime.Now;
                return null;
            }
            if (path == "lock/chpasswd" || (path == "lock" && method != "DELETE"))
            {
                string id = body != null ? (string)body["id"] : null;
                string pwd = body != null ? (string)(body["passwd"] ?? body["current passwd"]) : null;
                if (id != account || pwd != password)
                    return Fail(400, out status);
                if (path == "lock/chpasswd")
                {
                    password = (string)body["new passwd"];
                    return null;
                }
                if (held && method == "POST")
                    return Fail(409, out status);
                lockUid = Guid.NewGuid().ToString("N");
                lockSeen = DateTime.Now;
                return new JObject { ["lock_uid"] = lockUid };
            }
            if (p[0] == "lock")
            {
                if (!held || p.Length < 2 || p[1] != lockUid)
                    return Fail(404, out status);
                lockUid = null;
                return null;
            }
            if (!held || q["lock_uid"] != lockUid)
                return Fail(401, out status);
            lockSeen = DateTime.Now;

            switch (p[0])
            {
                case "config":
                    return Config(method, p, body, ref status);
                case "camera":
                    return Camera(method, p, body);
                case "control":
                    return path == "control/card/data" ? new JObject { ["card"] = "" } : Done("Success");
                case "preview":
                    JObject frame = new JObject { ["left_eye"] = "", ["right_eye"] = "", ["face_image"] = "" };
                    frame.Merge(preview);
                    return frame;
                case "biometric-data":
                    return Biometric(method, p, body, q, ref status);
                case "match-data":
                    return Items(method, p, "match-data", "encounter_id", q, ref status);
                case "user":
                    return User(method, p, body, ref status);
                case "user-info":
                    if (p.Length > 2 && p[1] == "card")
                        return Find(lists["user-info"], o => (string)o["card"] == p[2], ref status);
                    if (p.Length > 1 && p[1] == "schedule")
                    {
                        foreach (JObject s in body["users"] ?? new JArray())
                            foreach (JObject u in lists["user-info"].Where(o => (string)o["user_uuid"] == (string)s["id"]))
                                u["time_schedule_code"] = s["time_schedule_code"];
                        return null;
                    }
                    return Records(method, p.Length > 2 ? p[2] : null, "user-info", body, q, ref status);
                case "subjects":
                    return Subjects(method, p, body, q, ref status);
                case "faces":
                    return Faces(method, p, body, q, ref status);
                case "logs":
                    return Logs(method, p, q, ref status);
            }
            return Fail(404, out status);
        }

        static JToken Fail(int code, out int status)
        {
            status = code;
            return null;
        }

        static JObject Done(string text)
        {
            return new JObject { ["success"] = true, ["status"] = text };
        }

        static JObject Page(IEnumerable<JObject> all, NameValueCollection q)
        {
            List<JObject> items = all.ToList();
            int page = Math.Max(1, Int(q["page"], 1)), size = Int(q["page_size"], 100);
            return new JObject
            {
                ["status_code"] = 200,
                ["reason_phrase"] = "OK",
                ["items"] = new JArray(items.Skip((page - 1) * size).Take(size)),
                ["page"] = page,
                ["page_size"] = size,
                ["total"] = items.Count,
                ["has_more"] = page * size < items.Count
            };
        }

        static int Int(string s, int fallback)
        {
            int v;
            return int.TryParse(s, out v) ? v : fallback;
        }

        static JToken Find(IEnumerable<JObject> list, Func<JObject, bool> match, ref int status)
        {
            JObject found = list.FirstOrDefault(match);
            if (found == null)
                status = 404;
            return found;
        }

        static JToken Config(string method, string[] p, JObject body, ref int status)
        {
            if (p.Length < 2)
                return Fail(404, out status);
            if (p[1] == "door-status")
                return new JObject { ["door_sensor"] = 0, ["relay"] = 0, ["rte"] = 0, ["tamper"] = 0 };
            if (p[1] == "curDoorStatus")
                return new JObject { ["cur_door_status"] = 0 };
            if (p[1] == "relay" || p.Length < 3)
                return null;
            JObject item;
            config.TryGetValue(p[1], out item);
            if (method == "GET")
                return item ?? Fail(404, out status);
            if (item == null)
                config[p[1]] = item = new JObject { ["title"] = p[1], ["string"] = "", ["int"] = 0, ["float"] = 0.0, ["bool"] = false };
            item[p[2]] = body[p[2]];
            return null;
        }

        static JToken Camera(string method, string[] p, JObject body)
        {
            if (p.Length == 1)
            {
                if (method == "POST")
                {
                    cameraMode = (string)body["camera_mode"] ?? cameraMode;
                    audioEnabled = (bool?)body["audio_enabled"] ?? audioEnabled;
                    return Done("Success set mode");
                }
                return new JObject { ["serial_number"] = serial, ["camera_mode"] = cameraMode, ["audio_enabled"] = audioEnabled };
            }
            string action = p.Length > 2 ? p[2] : "";
            if (action == "start" || action == "start_face")
            {
                cameraStarted = true;
                return Done("Started camera");
            }
            if (action == "stop")
            {
                cameraStarted = false;
                return Done("Stopped camera");
            }
            if (action == "setDeviceTime")
                deviceTime = p[3];
            return action == "" ? Done(cameraStarted ? "Started" : "Stopped") : Done("Success");
        }

        static JToken Biometric(string method, string[] p, JObject body, NameValueCollection q, ref int status)
        {
            string action = p.Length > 1 ? p[1] : "";
            if (action == "save-file")
            {
                files[q["filename"]] = (string)body["file"];
                return null;
            }
            if (action == "load-file")
            {
                string file;
                if (!files.TryGetValue(q["filename"], out file))
                    file = "";
                return new JObject { ["file"] = file, ["size"] = Convert.FromBase64String(file).Length };
            }
            if (action.StartsWith("save-"))
                return null;
            if (method == "DELETE")
                return Items(method, p, "captures", "encounter_id", q, ref status);
            return Page(cameraStarted ? lists["captures"] : new List<JObject>(), q);
        }

        static JToken Items(string method, string[] p, string list, string key, NameValueCollection q, ref int status)
        {
            if (method == "DELETE")
                return lists[list].RemoveAll(o => (string)o[key] == p[1]) > 0 ? null : Fail(404, out status);
            return Page(lists[list], q);
        }

        /// <summary>
        /// A list of records keyed by user_uuid: POST adds, GET pages or reads one, PUT replaces, DELETE removes.
        /// </summary>
        static JToken Records(string method, string uuid, string list, JObject body, NameValueCollection q, ref int status)
        {
            List<JObject> items = lists[list];
            JObject item = uuid == null ? null : items.FirstOrDefault(o => (string)o["user_uuid"] == uuid);
            switch (method)
            {
                case "POST":
                    if (items.Any(o => (string)o["user_uuid"] == (string)body["user_uuid"]))
                        return Fail(409, out status);
                    items.Add(body);
                    recordVersion++;
                    return null;
                case "GET":
                    return uuid == null ? Page(items, q) : item ?? Fail(404, out status);
            }
            if (item == null)
                return Fail(404, out status);
            items.Remove(item);
            if (method == "PUT")
            {
                body["user_uuid"] = uuid;
                items.Add(body);
            }
            recordVersion++;
            return null;
        }

        static JToken Subjects(string method, string[] p, JObject body, NameValueCollection q, ref int status)
        {
            string action = p.Length > 1 ? p[1] : null;
            if (action == "record-version")
                return new JObject { ["record_version"] = recordVersion };
            if (action == "vacuum")
                return null;
            if (action == "user" && p.Length > 2 && p[2] == "list")
            {
                var names = new Dictionary<string, string>();
                foreach (JObject o in lists["user-info"].Concat(lists["subjects"]))
                    names[(string)o["user_uuid"]] = ((string)o["first_name"] + " " + (string)o["last_name"]).Trim();
                return Page(names.Select(n => new JObject { ["user_uuid"] = n.Key, ["user_name"] = n.Value }), q);
            }
            if (action == "is-exist")
            {
                JObject same = lists["subjects"].FirstOrDefault(o => (string)o["left_eye_template"] == (string)body["left_eye_template"] && (string)o["right_eye_template"] == (string)body["right_eye_template"]);
                return new JObject { ["duplicate_uuid"] = same != null ? (string)same["user_uuid"] : "" };
            }
            return Records(method, action, "subjects", body, q, ref status);
        }

        /// <summary>
        /// POST /user adds one user whole: its subject, its user info and its faces; DELETE removes them all.
        /// </summary>
        static JToken User(string method, string[] p, JObject body, ref int status)
        {
            if (method == "DELETE")
            {
                int removed = 0;
                foreach (var list in new[] { "subjects", "user-info", "faces" })
                    removed += lists[list].RemoveAll(o => (string)o["user_uuid"] == p[1]);
                recordVersion++;
                return removed > 0 ? null : Fail(404, out status);
            }
            string uuid = (string)body["user_uuid"];
            if (lists["subjects"].Concat(lists["user-info"]).Any(o => (string)o["user_uuid"] == uuid))
                return Fail(409, out status);
            foreach (JObject face in body["faces"] ?? new JArray())
            {
                face["user_uuid"] = uuid;
                lists["faces"].Add(face);
            }
            body.Remove("faces");
            body.Remove("cards");
            lists["subjects"].Add(body);
            lists["user-info"].Add((JObject)body.DeepClone());
            recordVersion++;
            return null;
        }

        static JToken Faces(string method, string[] p, JObject body, NameValueCollection q, ref int status)
        {
            List<JObject> faces = lists["faces"];
            if (p.Length == 1)
            {
                if (method == "GET")
                    return Page(faces, q);
                if (faces.Any(o => (string)o["user_uuid"] == (string)body["user_uuid"] && (int?)o["sub_id"] == (int?)body["sub_id"]))
                    return Fail(409, out status);
                faces.Add(body);
                return null;
            }
            List<JObject> own = faces.Where(o => (string)o["user_uuid"] == p[1] && (q["subId"] == null || (string)o["sub_id"] == q["subId"])).ToList();
            if (own.Count == 0)
                return Fail(404, out status);
            if (method == "GET")
                return q["subId"] == null ? Page(own, q) : own[0];
            faces.Remove(own[0]);
            if (method == "PUT")
            {
                body["user_uuid"] = p[1];
                body["sub_id"] = own[0]["sub_id"];
                faces.Add(body);
            }
            return null;
        }

        static JToken Logs(string method, string[] p, NameValueCollection q, ref int status)
        {
            List<JObject> logs = lists["logs"];
            string action = p.Length > 1 ? p[1] : null;
            if (action == "vacuum")
                return null;
            if (method == "DELETE")
            {
                if (action == "db")
                    logs.Clear();
                else if (action != null)
                    return logs.RemoveAll(o => (string)o["id"] == action) > 0 ? null : Fail(404, out status);
                else
                    logs.RemoveAll(o => (int)o["id"] >= Int(q["min"], 0) && (int)o["id"] <= Int(q["max"], int.MaxValue));
                return null;
            }
            foreach (JObject log in logs.Where(o => o["key"] != null && o["ta_key"] == null && config.ContainsKey("launcher.auth.takey." + o["key"])))
                log["ta_key"] = config["launcher.auth.takey." + log["key"]]["int"];
            IEnumerable<JObject> found = logs.OrderBy(o => (int)o["id"]);
            bool count = action == "count";
            string[] rest = p.Skip(2).ToArray();
            if (action == "from" && p.Length > 2 && p[2] == "to")
                found = found.Where(o => (int)o["id"] >= Int(q["min"], 0) && (int)o["id"] <= Int(q["max"], int.MaxValue));
            else if (action == "from" && p.Length > 3)
                found = found.Where(o => Stamp(o) >= Date(p[3]));
            else if (action == "fromto" || (count && rest.Length > 0))
            {
                if (rest.Length == 3)
                    found = found.Where(o => (string)o["event_type"] == rest[0]);
                DateTime from = Date(rest[rest.Length - 2]), to = Date(rest[rest.Length - 1]);
                found = found.Where(o => Stamp(o) >= from && Stamp(o) <= to);
            }
            else if (action != null && !count)
                return Find(logs, o => (string)o["id"] == action, ref status);
            if (count)
                return new JObject { ["count"] = found.Count() };
            return Page(q["order"] == "desc" ? found.Reverse() : found, q);
        }

        static DateTime Stamp(JObject log)
        {
            return Date((string)log["timestamp"]);
        }

        static DateTime Date(string s)
        {
            DateTime d;
            return DateTime.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.None, out d) ? d : DateTime.MinValue;
        }
    }
}
