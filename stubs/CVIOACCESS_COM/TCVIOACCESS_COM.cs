// Stands in for the CV access-control terminal SDK (the COM library CVIOACCESS_COM, class
// TCVIOACCESS_COM and its structs), which cannot be had here. Only the members the program calls;
// every call reports through its last argument, 0 meaning success. A TCP connection succeeds only
// when the remote address is 127.0.0.1 / localhost; serial ports fail. Each address:port is one
// terminal kept in memory for the life of the process: users (by hex card), time segments, output
// delays, master card, anti-passback flag, clock and clockings; what the program writes is read back.
// Clockings a tester wants come from the plain file named by the environment variable
// CV_STANDIN_RECORDS, loaded when a terminal is first connected. One clocking a line:
//   hexCard(8 chars),yyyy-MM-dd HH:mm:ss[,recordType]
// Blank lines and lines starting with # are skipped.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace CVIOACCESS_COM
{
    public struct stEvent
    {
        public int RecordIndex1, RecordIndex2, RecordIndex3, RecordIndex4, RecordIndex5;
        public string pCardID1, pCardID2, pCardID3, pCardID4, pCardID5;
        public sbyte RecordTypeID1, RecordTypeID2, RecordTypeID3, RecordTypeID4, RecordTypeID5;
        public string RecordTime1, RecordTime2, RecordTime3, RecordTime4, RecordTime5;
    }

    public struct stFunctionKey
    {
    }

    public struct CTUSERINFO_VP
    {
        public string CardID;
        public string Password;
        public string WorkID;
        public string PersonalInfo;
        public sbyte SegmentID;
    }

    public class TCVIOACCESS_COM
    {
        const int ERR = 1;

        class Clocking
        {
            public string Card;
            public string Time;
            public sbyte Type;
        }

        class Terminal
        {
            public readonly List<CTUSERINFO_VP> Users = new List<CTUSERINFO_VP>();
            public readonly List<Clocking> Records = new List<Clocking>();
            public readonly Dictionary<string, string> TimeSegments = new Dictionary<string, string>();
            public readonly Dictionary<int, sbyte[]> OutputDelays = new Dictionary<int, sbyte[]>();
            public string Clock = "", MasterCard = "";
            public int APB;
        }

        static readonly Dictionary<string, Terminal> terminals = new Dictionary<string, Terminal>();

        bool portOpen;
        int localPort;
        Terminal dev;

        static Terminal Open(string key)
        {
            lock (terminals)
            {
                Terminal t;
                if (!terminals.TryGetValue(key, out t))
                {
                    t = new Terminal();
                    string path = Environment.GetEnvironmentVariable("CV_STANDIN_RECORDS");
                    if (!string.IsNullOrEmpty(path) && File.Exists(path))
                    {
                        foreach (var line in File.ReadAllLines(path).Select(l => l.Trim()).Where(l => l.Length > 0 && !l.StartsWith("#")))
                        {
                            var f = line.Split(',').Select(x => x.Trim()).ToArray();
                            t.Records.Add(new Clocking { Card = f[0], Time = f[1], Type = f.Length > 2 ? sbyte.Parse(f[2]) : (sbyte)0 });
                        }
                    }
                    terminals[key] = t;
                }
                return t;
            }
        }

        int Index(string card)
        {
            return dev.Users.FindIndex(u => u.CardID == card);
        }

        public void CVOpenPort(int connType, int port, int speed, ref string verifyId, out int ret)
        {
            // 2 is TCP/IP; serial ports (1) have no terminal here.
            portOpen = connType == 2;
            localPort = port;
            ret = portOpen ? 0 : ERR;
        }

        public void CVSetRemoteIPPort(int n, ref string ip, int port, int reserved, out int ret)
        {
            dev = portOpen && (ip == "127.0.0.1" || ip == "localhost") ? Open(ip + ":" + port) : null;
            ret = dev != null ? 0 : ERR;
        }

        public void CVClosePort(out int ret)
        {
            portOpen = false;
            dev = null;
            ret = 0;
        }

        public void CVModeSwitchControl(int n, int mode, out int ret)
        {
            ret = dev != null ? 0 : ERR;
        }

        public void CVSetModeSwitchTime(int n, int sw, string begin, string end, string plan, out int ret)
        {
            ret = dev != null ? 0 : ERR;
        }

        public void CVGetVersionInfo(int n, ref string fw, out int ret)
        {
            ret = dev != null ? 0 : ERR;
            if (dev != null)
                fw = "stand-in 4.00 ";
        }

        public void CVSetTime(int n, ref string yyMMddHHmmssDW, out int ret)
        {
            ret = dev != null && yyMMddHHmmssDW != null && yyMMddHHmmssDW.Length == 14 ? 0 : ERR;
            if (ret == 0)
                dev.Clock = yyMMddHHmmssDW;
        }

        #region clockings
        public void CVReadRecordIndexFor_V4XX(int n, ref uint count, out int ret)
        {
            ret = dev != null ? 0 : ERR;
            if (dev != null)
                count = (uint)dev.Records.Count;
        }

        public void CVReadRecordFor_V4XX(int n, uint index, ref sbyte rtype, out stEvent ev, out stFunctionKey key, out int ret)
        {
            // Index starts at 1; up to five clockings come back from that index on.
            ev = new stEvent();
            key = new stFunctionKey();
            ret = dev != null && index >= 1 && index <= dev.Records.Count ? 0 : ERR;
            if (ret != 0)
                return;
            var r = dev.Records.Skip((int)index - 1).Take(5).ToList();
            Func<int, Clocking> at = k => k < r.Count ? r[k] : new Clocking { Card = "", Time = "", Type = 0 };
            ev.RecordIndex1 = (int)index; ev.pCardID1 = at(0).Card; ev.RecordTypeID1 = at(0).Type; ev.RecordTime1 = at(0).Time;
            ev.RecordIndex2 = (int)index + 1; ev.pCardID2 = at(1).Card; ev.RecordTypeID2 = at(1).Type; ev.RecordTime2 = at(1).Time;
            ev.RecordIndex3 = (int)index + 2; ev.pCardID3 = at(2).Card; ev.RecordTypeID3 = at(2).Type; ev.RecordTime3 = at(2).Time;
            ev.RecordIndex4 = (int)index + 3; ev.pCardID4 = at(3).Card; ev.RecordTypeID4 = at(3).Type; ev.RecordTime4 = at(3).Time;
            ev.RecordIndex5 = (int)index + 4; ev.pCardID5 = at(4).Card; ev.RecordTypeID5 = at(4).Type; ev.RecordTime5 = at(4).Time;
        }

        public void CVClearEventInfo(int n, out int ret)
        {
            ret = dev != null ? 0 : ERR;
            if (dev != null)
                dev.Records.Clear();
        }
        #endregion

        #region users
        public void CVGetUserNumber(int n, ref ushort count, out int ret)
        {
            ret = dev != null ? 0 : ERR;
            if (dev != null)
                count = (ushort)dev.Users.Count;
        }

        public void CVReadUserInfo(int n, ushort index, ref string cardId, ref string pwd, ref ushort grp, ref ushort grp2, out int ret)
        {
            ret = dev != null && index >= 1 && index <= dev.Users.Count ? 0 : ERR;
            if (ret != 0)
                return;
            var u = dev.Users[index - 1];
            cardId = u.CardID;
            pwd = u.Password;
            grp = (ushort)u.SegmentID;
            grp2 = 0;
        }

        public void CVGetUserRightInf(int n, ref string cardId, out CTUSERINFO_VP user, out int ret)
        {
            int i = dev == null ? -1 : Index(cardId);
            user = i >= 0 ? dev.Users[i] : new CTUSERINFO_VP { CardID = cardId, Password = "", WorkID = "", PersonalInfo = "" };
            ret = i >= 0 ? 0 : ERR;
        }

        public void CVRemoveUserInfo(int n, ref string cardId, out int ret)
        {
            int i = dev == null ? -1 : Index(cardId);
            if (i >= 0)
                dev.Users.RemoveAt(i);
            ret = i >= 0 ? 0 : ERR;
        }

        public void CVMulti_UserRegistry(int n, int count, ref sbyte err, ref CTUSERINFO_VP user, out int ret)
        {
            ret = dev != null && !string.IsNullOrEmpty(user.CardID) ? 0 : ERR;
            err = (sbyte)ret;
            if (ret != 0)
                return;
            int i = Index(user.CardID);
            if (i >= 0)
                dev.Users[i] = user;
            else
                dev.Users.Add(user);
        }

        public void CVSetMasterCardID(int n, string cardId, out int ret)
        {
            ret = dev != null ? 0 : ERR;
            if (dev != null)
                dev.MasterCard = cardId;
        }

        public void CVSetAPBEnable(int n, int enable, out int ret)
        {
            ret = dev != null ? 0 : ERR;
            if (dev != null)
                dev.APB = enable;
        }
        #endregion

        #region time segments and outputs
        public void CVGetTimeSegment(int n, ref string times, sbyte timeZone, sbyte day, out int ret)
        {
            string t;
            ret = dev != null ? 0 : ERR;
            if (dev != null)
                times = dev.TimeSegments.TryGetValue(timeZone + "/" + day, out t) ? t : new string('0', 40);
        }

        public void CVSetTimeSegment(int n, string times, sbyte timeZone, sbyte day, out int ret)
        {
            ret = dev != null && times != null && times.Length == 40 ? 0 : ERR;
            if (ret == 0)
                dev.TimeSegments[timeZone + "/" + day] = times;
        }

        public void CVGetOutputPointDelay(int n, int evt, ref sbyte work, ref sbyte alarm, ref sbyte out3, ref sbyte out4,
            ref sbyte buzzer, ref sbyte out6, ref sbyte out7, ref sbyte out8, out int ret)
        {
            sbyte[] d;
            ret = dev != null ? 0 : ERR;
            if (dev == null)
                return;
            if (!dev.OutputDelays.TryGetValue(evt, out d))
                d = new sbyte[8];
            work = d[0]; alarm = d[1]; out3 = d[2]; out4 = d[3]; buzzer = d[4]; out6 = d[5]; out7 = d[6]; out8 = d[7];
        }

        public void CVSetOutputPointDelay(int n, int evt, sbyte work, sbyte alarm, sbyte out3, sbyte out4,
            sbyte buzzer, sbyte out6, sbyte out7, sbyte out8, out int ret)
        {
            ret = dev != null ? 0 : ERR;
            if (dev != null)
                dev.OutputDelays[evt] = new[] { work, alarm, out3, out4, buzzer, out6, out7, out8 };
        }
        #endregion
    }
}
