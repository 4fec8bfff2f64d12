// Stands in for the ZKTeco terminal SDK (the COM library zkemkeeper, class CZKEM), which cannot be had
// here. Only the members the program calls. Connect_Net succeeds on 127.0.0.1 / localhost only; USB
// and serial connections fail. Each address:port is one terminal kept in memory for the life of the
// process (shared by every CZKEM instance): users, cards, groups/time zones, fingerprint and face
// templates, bell schedules, clock and clockings. What the program writes is read back.
// Clockings a tester wants on a terminal come from the plain file named by the environment variable
// ZK_STANDIN_RECORDS, loaded when a terminal is first connected. One clocking a line:
//   userId,yyyy-MM-dd HH:mm:ss[,inout[,verify[,workcode]]]
// Blank lines and lines starting with # are skipped. ClearGLog empties the terminal's memory only.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;

namespace zkemkeeper
{
    public class CZKEM
    {
        class User
        {
            public string Id, Name, Pwd, Card;
            public int Privilege, Group = 1;
            public bool Enabled;
        }

        class Clocking
        {
            public string UserId;
            public DateTime Time;
            public int InOut, Verify, WorkCode;
        }

        class Bell
        {
            public int WeekDays, Index, Enable, Hour, Minute, Voice, Way, InnerDelay, ExtDelay;
        }

        class Terminal
        {
            public readonly List<User> Users = new List<User>();
            public readonly List<Clocking> Records = new List<Clocking>();
            public readonly Dictionary<int, int[]> Groups = new Dictionary<int, int[]> { { 1, new int[5] } };
            public readonly Dictionary<string, Tuple<int, string>> Fingers = new Dictionary<string, Tuple<int, string>>();
            public readonly Dictionary<string, string> Faces = new Dictionary<string, string>();
            public readonly SortedDictionary<int, Bell> Bells = new SortedDictionary<int, Bell>();
            public readonly Dictionary<int, int> DeviceInfo = new Dictionary<int, int>();
            public TimeSpan ClockOffset;
            public bool Enabled = true;
            public int OpenDoorCount;
        }

        static readonly Dictionary<string, Terminal> terminals = new Dictionary<string, Terminal>();

        Terminal dev;
        IEnumerator<User> userCursor;
        IEnumerator<Clocking> logCursor;
        IEnumerator<Bell> bellCursor;
        User lastUser;
        string pendingCard = "";
        int lastError;

        static Terminal Open(string key)
        {
            lock (terminals)
            {
                Terminal t;
                if (!terminals.TryGetValue(key, out t))
                {
                    t = new Terminal();
                    t.Records.AddRange(LoadRecords(Environment.GetEnvironmentVariable("ZK_STANDIN_RECORDS")));
                    terminals[key] = t;
                }
                return t;
            }
        }

        static IEnumerable<Clocking> LoadRecords(string path)
        {
            if (string.IsNullOrEmpty(path) || !File.Exists(path))
                yield break;
            foreach (var line in File.ReadAllLines(path))
            {
                var l = line.Trim();
                if (l.Length == 0 || l.StartsWith("#"))
                    continue;
                var f = l.Split(',').Select(x => x.Trim()).ToArray();
                yield return new Clocking
                {
                    UserId = f[0],
                    Time = DateTime.ParseExact(f[1], "yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture),
                    InOut = f.Length > 2 ? int.Parse(f[2]) : 0,
                    Verify = f.Length > 3 ? int.Parse(f[3]) : 1,
                    WorkCode = f.Length > 4 ? int.Parse(f[4]) : 0
                };
            }
        }

        bool Fail(int code = -1)
        {
            lastError = code;
            return false;
        }

        User Find(string id)
        {
            return dev.Users.FirstOrDefault(u => u.Id == id);
        }

        #region connection
        public bool SetCommPassword(int pwd) { return true; }

        public bool Connect_Net(string ip, int port)
        {
            if (ip != "127.0.0.1" && ip != "localhost")
                return Fail(-307);
            dev = Open(ip + ":" + port);
            return true;
        }

        public bool Connect_USB(int machine) { return Fail(-307); }

        public bool Connect_Com(int port, int machine, int baud) { return Fail(-307); }

        public void Disconnect()
        {
            dev = null;
        }

        public bool IsTFTMachine(int machine) { return dev != null; }

        public bool GetSysOption(int machine, string option, out string value)
        {
            value = "";
            if (dev == null)
                return Fail();
            // BiometricType: one flag a position, fingerprint at 1 and face at 2.
            if (option == "BiometricType")
                value = "0110000000";
            return true;
        }

        public bool EnableDevice(int machine, bool enabled)
        {
            if (dev == null)
                return Fail();
            dev.Enabled = enabled;
            return true;
        }

        public bool RefreshData(int machine) { return dev != null || Fail(); }

        public bool GetLastError(ref int code)
        {
            code = lastError;
            return true;
        }
        #endregion

        #region info
        public bool GetDeviceStatus(int machine, int status, ref int value)
        {
            if (dev == null)
                return Fail();
            // Only user, fingerprint-template and clocking counts are kept; every other status
            // gives 0 in this stub, where a real terminal reports its actual counts and
            // capacities.
            switch (status)
            {
                case 2: value = dev.Users.Count; break;
                case 3: value = dev.Fingers.Count; break;
                case 6: value = dev.Records.Count; break;
                default: value = 0; break;
            }
            return true;
        }

        /// <summary>
        /// Vendor, product code, serial number and firmware version are fixed strings in this stub
        /// rather than values read from the terminal as in the SDK.
        /// </summary>
        public bool GetVendor(ref string vendor)
        {
            if (dev == null)
                return Fail();
            vendor = "ZK stand-in";
            return true;
        }

        public bool GetProductCode(int machine, out string code)
        {
            code = dev == null ? "" : "STANDIN";
            return dev != null || Fail();
        }

        public bool GetSerialNumber(int machine, out string serial)
        {
            serial = dev == null ? "" : "0000000000";
            return dev != null || Fail();
        }

        public bool GetFirmwareVersion(int machine, ref string version)
        {
            if (dev == null)
                return Fail();
            version = "stand-in 1.0";
            return true;
        }

        public bool GetDeviceInfo(int machine, int info, ref int value)
        {
            if (dev == null)
                return Fail();
            dev.DeviceInfo.TryGetValue(info, out value);
            return true;
        }

        public bool SetDeviceTime(int machine)
        {
            if (dev == null)
                return Fail();
            dev.ClockOffset = TimeSpan.Zero;
            return true;
        }

        /// <summary>
        /// The delay is ignored and the call is only counted in this stub, where the SDK tells the
        /// terminal to drive its lock output.
        /// </summary>
        public bool ACUnlock(int machine, int delay)
        {
            if (dev == null)
                return Fail();
            dev.OpenDoorCount++;
            return true;
        }
        #endregion

        #region clockings
        public bool ReadGeneralLogData(int machine)
        {
            if (dev == null)
                return Fail();
            logCursor = dev.Records.ToList().GetEnumerator();
            return dev.Records.Count > 0 || Fail(0);
        }

        Clocking NextLog()
        {
            if (logCursor == null || !logCursor.MoveNext())
            {
                logCursor = null;
                return null;
            }
            return logCursor.Current;
        }

        public bool SSR_GetGeneralLogData(int machine, out string id, out int verify, out int inout, out int year, out int month,
            out int day, out int hour, out int minute, out int second, ref int workcode)
        {
            var c = NextLog();
            id = c?.UserId ?? "";
            verify = c?.Verify ?? 0;
            inout = c?.InOut ?? 0;
            year = c?.Time.Year ?? 0;
            month = c?.Time.Month ?? 0;
            day = c?.Time.Day ?? 0;
            hour = c?.Time.Hour ?? 0;
            minute = c?.Time.Minute ?? 0;
            second = c?.Time.Second ?? 0;
            if (c == null)
                return false;
            workcode = c.WorkCode;
            return true;
        }

        public bool GetGeneralExtLogData(int machine, ref int id, ref int verify, ref int inout, ref int year, ref int month,
            ref int day, ref int hour, ref int minute, ref int second, ref int workcode, ref int reserved)
        {
            string sid;
            if (!SSR_GetGeneralLogData(machine, out sid, out verify, out inout, out year, out month, out day, out hour, out minute, out second, ref workcode))
                return false;
            int.TryParse(sid, out id);
            return true;
        }

        public bool ClearGLog(int machine)
        {
            if (dev == null)
                return Fail();
            dev.Records.Clear();
            return true;
        }
        #endregion

        #region users
        public bool ReadAllUserID(int machine)
        {
            if (dev == null)
                return Fail();
            userCursor = dev.Users.ToList().GetEnumerator();
            return true;
        }

        public bool ReadAllTemplate(int machine) { return dev != null || Fail(); }

        public bool SSR_GetAllUserInfo(int machine, out string id, out string name, out string pwd, out int privilege, out bool enabled)
        {
            lastUser = (userCursor != null && userCursor.MoveNext()) ? userCursor.Current : null;
            id = lastUser?.Id ?? "";
            name = lastUser?.Name ?? "";
            pwd = lastUser?.Pwd ?? "";
            privilege = lastUser?.Privilege ?? 0;
            enabled = lastUser?.Enabled ?? false;
            return lastUser != null;
        }

        public bool GetAllUserInfo(int machine, ref int id, ref string name, ref string pwd, ref int privilege, ref bool enabled)
        {
            string sid;
            if (!SSR_GetAllUserInfo(machine, out sid, out name, out pwd, out privilege, out enabled))
                return false;
            int.TryParse(sid, out id);
            return true;
        }

        public bool GetStrCardNumber(out string card)
        {
            card = lastUser == null || string.IsNullOrEmpty(lastUser.Card) ? "0" : lastUser.Card;
            return true;
        }

        public bool SetStrCardNumber(string card)
        {
            pendingCard = card ?? "";
            return true;
        }

        public bool SSR_SetUserInfo(int machine, string id, string name, string pwd, int privilege, bool enabled)
        {
            if (dev == null)
                return Fail();
            var u = Find(id);
            if (u == null)
                dev.Users.Add(u = new User { Id = id });
            u.Name = name;
            u.Pwd = pwd;
            u.Privilege = privilege;
            u.Enabled = enabled;
            u.Card = pendingCard;
            pendingCard = "";
            return true;
        }

        public bool SetUserInfo(int machine, int id, string name, string pwd, int privilege, bool enabled)
        {
            return SSR_SetUserInfo(machine, id.ToString(), name, pwd, privilege, enabled);
        }

        public bool GetUserGroup(int machine, int id, ref int group)
        {
            var u = dev == null ? null : Find(id.ToString());
            if (u == null)
                return Fail();
            group = u.Group;
            return true;
        }

        public bool SetUserGroup(int machine, int id, int group)
        {
            var u = dev == null ? null : Find(id.ToString());
            if (u == null)
                return Fail();
            u.Group = group;
            return true;
        }

        public bool SSR_DeleteEnrollDataExt(int machine, string id, int backup)
        {
            var u = dev == null ? null : Find(id);
            if (u == null)
                return Fail();
            dev.Users.Remove(u);
            foreach (var k in dev.Fingers.Keys.Where(k => k.StartsWith(id + "/")).ToList())
                dev.Fingers.Remove(k);
            foreach (var k in dev.Faces.Keys.Where(k => k.StartsWith(id + "/")).ToList())
                dev.Faces.Remove(k);
            return true;
        }

        public bool DeleteEnrollData(int machine, int id, int backupMachine, int backup)
        {
            return SSR_DeleteEnrollDataExt(machine, id.ToString(), backup);
        }
        #endregion

        #region groups and time zones
        public bool SSR_GetGroupTZ(int machine, int group, ref int tz1, ref int tz2, ref int tz3, ref int holiday, ref int verify)
        {
            int[] g;
            if (dev == null || !dev.Groups.TryGetValue(group, out g))
                return Fail();
            tz1 = g[0]; tz2 = g[1]; tz3 = g[2]; holiday = g[3]; verify = g[4];
            return true;
        }

        public bool GetGroupTZStr(int machine, int group, ref string tzs)
        {
            int[] g;
            if (dev == null || !dev.Groups.TryGetValue(group, out g))
                return Fail();
            tzs = string.Join(":", g.Take(3).Select(x => x.ToString("00")));
            return true;
        }

        public bool SSR_SetGroupTZ(int machine, int group, int tz1, int tz2, int tz3, int holiday, int verify)
        {
            if (dev == null)
                return Fail();
            dev.Groups[group] = new[] { tz1, tz2, tz3, holiday, verify };
            return true;
        }

        public bool SetGroupTZs(int machine, int group, ref int tzs)
        {
            if (dev == null)
                return Fail();
            dev.Groups[group] = new[] { tzs, 0, 0, 0, 0 };
            return true;
        }
        #endregion

        #region templates
        public bool SetUserTmpExStr(int machine, string id, int finger, int flag, string template)
        {
            if (dev == null)
                return Fail();
            dev.Fingers[id + "/" + finger] = Tuple.Create(flag, template);
            return true;
        }

        public bool GetUserTmpExStr(int machine, string id, int finger, out int flag, out string template, out int length)
        {
            Tuple<int, string> t = null;
            bool ok = dev != null && dev.Fingers.TryGetValue(id + "/" + finger, out t);
            flag = ok ? t.Item1 : 0;
            template = ok ? t.Item2 : "";
            length = ok ? t.Item2.Length : 0;
            return ok;
        }

        public bool SetUserFaceStr(int machine, string id, int face, string template, int length)
        {
            if (dev == null)
                return Fail();
            dev.Faces[id + "/" + face] = template;
            return true;
        }

        public bool GetUserFaceStr(int machine, string id, int face, ref string template, ref int length)
        {
            string t;
            if (dev == null || !dev.Faces.TryGetValue(id + "/" + face, out t))
                return false;
            template = t;
            length = t.Length;
            return true;
        }
        #endregion

        #region bells
        public bool ReadAllBellSchData(int machine)
        {
            if (dev == null)
                return Fail();
            bellCursor = dev.Bells.Values.ToList().GetEnumerator();
            return true;
        }

        public bool GetEachBellInfo(int machine, ref int weekDays, ref int index, ref int enable, ref int hour, ref int minute,
            ref int voice, ref int way, ref int innerDelay, ref int extDelay)
        {
            if (bellCursor == null || !bellCursor.MoveNext())
                return false;
            var b = bellCursor.Current;
            weekDays = b.WeekDays; index = b.Index; enable = b.Enable; hour = b.Hour; minute = b.Minute;
            voice = b.Voice; way = b.Way; innerDelay = b.InnerDelay; extDelay = b.ExtDelay;
            return true;
        }

        public bool GetDayBellSchCount(int machine, ref int count)
        {
            if (dev == null)
                return Fail();
            count = dev.Bells.Count;
            return true;
        }

        public bool GetBellSchDataEx(int machine, int weekDays, int index, ref int enable, ref int hour, ref int minute,
            ref int voice, ref int way, ref int innerDelay, ref int extDelay)
        {
            Bell b;
            if (dev == null || !dev.Bells.TryGetValue(index, out b))
                return Fail(0);
            enable = b.Enable; hour = b.Hour; minute = b.Minute; voice = b.Voice; way = b.Way;
            innerDelay = b.InnerDelay; extDelay = b.ExtDelay;
            return true;
        }

        public bool SetBellSchDataEx(int machine, int weekDays, int index, int enable, int hour, int minute,
            int voice, int way, int innerDelay, int extDelay)
        {
            if (dev == null)
                return Fail();
            dev.Bells[index] = new Bell
            {
                WeekDays = weekDays, Index = index, Enable = enable, Hour = hour, Minute = minute,
                Voice = voice, Way = way, InnerDelay = innerDelay, ExtDelay = extDelay
            };
            return true;
        }
        #endregion
    }
}
