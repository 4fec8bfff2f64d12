// Stands in for the AV terminal SDK binding (its native library, bound twice: CKT_AV_New for the
// current models and CKT_AV_Old for the older ones), which cannot be had here. Compiled into tscore
// because it implements tscore's IAVInterop. Results follow the SDK: 1 success, 0 failure; list
// progress calls return 2 while more batches follow, 1 on the last one, 0 on error.
// A terminal is registered by address: only 127.0.0.1 / localhost answers (USB and serial fail).
// Each address:port is one terminal kept in memory for the life of the process, shared by both
// bindings: persons, fingerprint templates, settings, network data, time sections, groups, bells,
// clock and clockings; what the program writes is read back. The SDK hands data back as addresses
// read with RtlMoveMemory and released with CKT_FreeMemory: here an address is a key into blocks of
// managed items. Calls the program never makes here (pictures, messages, firmware, Wi-Fi, GPRS,
// raw fingerprint images, real-time streams) answer 0.
// Clockings a tester wants come from the plain file named by the environment variable
// AV_STANDIN_RECORDS, loaded when a terminal is first registered. One clocking a line:
//   personId,yyyy-MM-dd HH:mm:ss[,stat[,backupCode[,workType]]]
// Blank lines and lines starting with # are skipped.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;

namespace CModule.Devices
{
    public class CKT_AV_New : CKT_AV_Base
    {
    }

    public class CKT_AV_Old : CKT_AV_Base
    {
    }

    public abstract class CKT_AV_Base : IAVInterop
    {
        #region terminal memory
        class Person
        {
            public int Id, CardNo, Dept, Group, KQOption, Other;
            public string Name = "", Password = "";
            public readonly SortedDictionary<int, byte[]> FP = new SortedDictionary<int, byte[]>();
            public int FPMark { get { return FP.Keys.Aggregate(0, (m, k) => m | (1 << (k - 1))); } }
        }

        class Clocking
        {
            public int Id, PersonID, Stat, BackupCode, WorkType;
            public DateTime Time;
            public bool New = true;
        }

        class Terminal
        {
            public readonly List<Person> Persons = new List<Person>();
            public readonly List<Clocking> Records = new List<Clocking>();
            public readonly Dictionary<int, TIMESECT[]> TimeSections = new Dictionary<int, TIMESECT[]>();
            public readonly Dictionary<int, int[]> Groups = new Dictionary<int, int[]>();
            public readonly RINGTIME[] Rings = new RINGTIME[30];
            public readonly Dictionary<string, int> Settings = new Dictionary<string, int>();
            public DEVICEINFO Info = new DEVICEINFO { MajorVersion = 1, SpeakerVolume = 3, LockDelayTime = 5, AdminPassword = new byte[8] };
            public NETINFO Net = new NETINFO { IP = new byte[] { 127, 0, 0, 1 }, Mask = new byte[] { 255, 0, 0, 0 }, Gateway = new byte[4], ServerIP = new byte[4], MAC = new byte[6] };
            public TimeSpan ClockOffset;
            public int Port, DoorOpened;
        }

        class Block
        {
            public Array Items;
            public int Size;
        }

        static readonly Dictionary<string, Terminal> terminals = new Dictionary<string, Terminal>();
        static readonly Dictionary<int, Block> memory = new Dictionary<int, Block>();
        static readonly Dictionary<int, Queue<Array>> longRuns = new Dictionary<int, Queue<Array>>();
        static readonly Dictionary<int, int> longRunTotals = new Dictionary<int, int>();
        static int nextAddress = 0x10000, nextLongRun = 1;
        const int BATCH = 100;

        readonly Dictionary<int, Terminal> registered = new Dictionary<int, Terminal>();

        static Terminal OpenTerminal(string key, int port)
        {
            lock (terminals)
            {
                Terminal t;
                if (!terminals.TryGetValue(key, out t))
                {
                    t = new Terminal { Port = port };
                    string path = Environment.GetEnvironmentVariable("AV_STANDIN_RECORDS");
                    if (!string.IsNullOrEmpty(path) && File.Exists(path))
                    {
                        foreach (var line in File.ReadAllLines(path).Select(l => l.Trim()).Where(l => l.Length > 0 && !l.StartsWith("#")))
                        {
                            var f = line.Split(',').Select(x => x.Trim()).ToArray();
                            t.Records.Add(new Clocking
                            {
                                Id = t.Records.Count + 1,
                                PersonID = int.Parse(f[0]),
                                Time = DateTime.ParseExact(f[1], "yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture),
                                Stat = f.Length > 2 ? int.Parse(f[2]) : 0,
                                BackupCode = f.Length > 3 ? int.Parse(f[3]) : 0,
                                WorkType = f.Length > 4 ? int.Parse(f[4]) : 0
                            });
                        }
                    }
                    terminals[key] = t;
                }
                return t;
            }
        }

        Terminal T(int sno)
        {
            Terminal t;
            return registered.TryGetValue(sno, out t) ? t : null;
        }

        static int Alloc(Array items, int size)
        {
            lock (memory)
            {
                int address = nextAddress;
                nextAddress += Math.Max(1, items.Length * size) + 16;
                memory[address] = new Block { Items = items, Size = size };
                return address;
            }
        }

        static object Read(int address, out Block block, out int offset)
        {
            lock (memory)
            {
                foreach (var m in memory)
                {
                    if (address >= m.Key && address < m.Key + m.Value.Items.Length * m.Value.Size)
                    {
                        block = m.Value;
                        offset = address - m.Key;
                        return m.Value.Items.GetValue(offset / m.Value.Size);
                    }
                }
            }
            // An address inside no allocated block throws a managed AccessViolationException here.
            // The real RtlMoveMemory would instead read whatever memory lies at that address, or
            // fault in native code.
            throw new AccessViolationException("RtlMoveMemory: address not allocated");
        }

        static int StartLongRun(Array all)
        {
            lock (longRuns)
            {
                var q = new Queue<Array>();
                for (int i = 0; i < all.Length; i += BATCH)
                {
                    var part = Array.CreateInstance(all.GetType().GetElementType(), Math.Min(BATCH, all.Length - i));
                    Array.Copy(all, i, part, 0, part.Length);
                    q.Enqueue(part);
                }
                longRuns[nextLongRun] = q;
                longRunTotals[nextLongRun] = all.Length;
                return nextLongRun++;
            }
        }

        static int Progress(int pLongRun, ref int pRecCount, ref int pRetCount, ref int ppData)
        {
            Queue<Array> q;
            lock (longRuns)
            {
                if (!longRuns.TryGetValue(pLongRun, out q))
                    return 0;
                pRecCount = longRunTotals[pLongRun];
                if (q.Count == 0)
                {
                    pRetCount = 0;
                    ppData = 0;
                    longRuns.Remove(pLongRun);
                    return 1;
                }
                var part = q.Dequeue();
                pRetCount = part.Length;
                ppData = Alloc(part, Marshal.SizeOf(part.GetType().GetElementType()));
                if (q.Count > 0)
                    return 2;
                longRuns.Remove(pLongRun);
                return 1;
            }
        }

        static byte[] Bytes(string s, int len)
        {
            var b = new byte[len];
            var src = Encoding.UTF8.GetBytes(s ?? "");
            Array.Copy(src, b, Math.Min(len, src.Length));
            return b;
        }

        static string Text(byte[] b)
        {
            return b == null ? "" : Encoding.UTF8.GetString(b).TrimEnd('\0');
        }

        static CLOCKINGRECORD ToStruct(Clocking c)
        {
            return new CLOCKINGRECORD
            {
                ID = c.Id, PersonID = c.PersonID, Stat = c.Stat, BackupCode = c.BackupCode, WorkTyte = c.WorkType,
                Time = Bytes(c.Time.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture), 20)
            };
        }

        static PERSONINFO ToStruct(Person p)
        {
            return new PERSONINFO
            {
                PersonID = p.Id, Name = Bytes(p.Name, 12), Password = Bytes(p.Password, 8), CardNo = p.CardNo,
                Dept = p.Dept, Group = p.Group, KQOption = p.KQOption, FPMark = p.FPMark, Other = p.Other
            };
        }

        static PERSONINFOEX ToStructEx(Person p)
        {
            return new PERSONINFOEX
            {
                PersonID = p.Id, Name = Bytes(p.Name, 64), Password = Bytes(p.Password, 8), CardNo = p.CardNo,
                Dept = p.Dept, Group = p.Group, KQOption = p.KQOption, FPMark = p.FPMark, Other = p.Other
            };
        }

        Person FindPerson(Terminal t, int id, bool create)
        {
            var p = t.Persons.FirstOrDefault(x => x.Id == id);
            if (p == null && create)
                t.Persons.Add(p = new Person { Id = id });
            return p;
        }

        int Set(int sno, Action<Terminal> change)
        {
            var t = T(sno);
            if (t == null)
                return 0;
            change(t);
            return 1;
        }

        int SetNet(int sno, byte[] value, Action<Terminal, byte[]> change)
        {
            return Set(sno, t => change(t, (byte[])value.Clone()));
        }
        #endregion

        #region memory
        /// <summary>
        /// Unlike Windows' RtlMoveMemory, which copies exactly Length bytes starting at Source,
        /// this overload and the two struct overloads after it ignore Length and return the whole
        /// item that the address falls in. The item index is offset / Size, so an address pointing
        /// into the middle of a record still gives that complete record. A Length shorter than the
        /// struct also gives the full struct here.
        /// </summary>
        public bool RtlMoveMemory(ref CLOCKINGRECORD Destination, int Source, int Length)
        {
            Block b; int o;
            Destination = (CLOCKINGRECORD)Read(Source, out b, out o);
            return true;
        }

        public bool RtlMoveMemory(ref PERSONINFO Destination, int Source, int Length)
        {
            Block b; int o;
            Destination = (PERSONINFO)Read(Source, out b, out o);
            return true;
        }

        public bool RtlMoveMemory(ref PERSONINFOEX Destination, int Source, int Length)
        {
            Block b; int o;
            Destination = (PERSONINFOEX)Read(Source, out b, out o);
            return true;
        }

        /// <summary>
        /// For a block of byte items this reads four bytes at the offset, as a real copy would. For
        /// any other block it returns the whole element the address falls in, converted to int,
        /// rather than four raw bytes. Example: an int[] {7, 9} stored at 0x10000 with Size 4.
        /// Address 0x10004 gives offset 4, index 1 and the value 9, the same as Windows would give.
        /// Address 0x10002 gives index 0 and the value 7, where real memory would mix bytes from
        /// both ints.
        /// </summary>
        public bool RtlMoveMemory(ref int Destination, int Source, int Length)
        {
            Block b; int o;
            object v = Read(Source, out b, out o);
            Destination = v is byte ? BitConverter.ToInt32((byte[])b.Items, o) : Convert.ToInt32(v);
            return true;
        }

        /// <summary>
        /// The real RtlMoveMemory copies exactly Length bytes with no bounds check. This one copies
        /// the smallest of Length, Destination.Length and the bytes left in the block after the
        /// offset. Bytes of Destination beyond that count keep whatever they held before.
        /// </summary>
        public bool RtlMoveMemory(byte[] Destination, int Source, int Length)
        {
            Block b; int o;
            Read(Source, out b, out o);
            Array.Copy(b.Items, o, Destination, 0, Math.Min(Length, Math.Min(Destination.Length, b.Items.Length - o)));
            return true;
        }

        public int CKT_FreeMemory(int address)
        {
            lock (memory)
                return memory.Remove(address) ? 1 : 0;
        }

        public void GetLocalTime(ref SYSTEMTIME lpSystemTime)
        {
            var n = DateTime.Now;
            lpSystemTime = new SYSTEMTIME
            {
                wYear = (short)n.Year, wMonth = (short)n.Month, wDayOfWeek = (short)n.DayOfWeek, wDay = (short)n.Day,
                wHour = (short)n.Hour, wMinute = (short)n.Minute, wSecond = (short)n.Second, wMilliseconds = (short)n.Millisecond
            };
        }

        public CLOCKINGRECORD clocking { get; set; }
        #endregion

        #region connection
        public int CKT_SetNetTimeouts(int LTime) { return 1; }
        public int CKT_SetComTimeouts(int LTime) { return 1; }
        public int CKT_RegisterSno(int Sno, int ComPort) { return 0; }
        public int CKT_RegisterNet(int Sno, string Addr) { return CKT_RegisterNetWithPort(Sno, 5010, Addr); }
        public int CKT_RegisterNet_Login(int Sno, string Addr, string username, string userpass) { return CKT_RegisterNet(Sno, Addr); }

        public int CKT_RegisterNetWithPort(int sno, int port, string Addr)
        {
            if (Addr != "127.0.0.1" && Addr != "localhost")
                return 0;
            registered[sno] = OpenTerminal(Addr + ":" + port, port);
            return 1;
        }

        public int CKT_RegisterNetWithPort_Login(int sno, int port, string Addr, string username, string userpass) { return CKT_RegisterNetWithPort(sno, port, Addr); }
        public int CKT_RegisterUSB(int Sno, int Index) { return 0; }
        public int CKT_ModifyDeviceSno(int Sno, int num) { return 0; }
        public void CKT_UnregisterSnoNet(int Sno) { registered.Remove(Sno); }
        public int CKT_NetDaemon() { return 1; }
        public int CKT_ComDaemon() { return 1; }
        public void CKT_Disconnect() { registered.Clear(); }
        public int CKT_ReportConnections(ref int ppSno) { ppSno = registered.Count == 0 ? 0 : Alloc(registered.Keys.ToArray(), 4); return registered.Count; }
        public int CKT_ChangeConnectionMode(int Mode) { return 1; }
        public int CKT_SetDeviceMode(int Sno, int Mode) { return Set(Sno, t => t.Settings["DeviceMode"] = Mode); }
        #endregion

        #region device information and settings
        public int CKT_GetDeviceCode(int Sno, byte[] code) { return Set(Sno, t => Array.Copy(Bytes("STANDIN", code.Length), code, code.Length)); }
        public int CKT_GetFactoryInfoCode(int Sno, byte[] code) { return CKT_GetDeviceCode(Sno, code); }
        public int CKT_GetMachineNumber(int Sno, byte[] MMID) { return CKT_GetDeviceCode(Sno, MMID); }

        public int CKT_GetDeviceInfo(int Sno, ref DEVICEINFO devinfo)
        {
            var t = T(Sno);
            if (t == null)
                return 0;
            devinfo = t.Info;
            devinfo.ID = Sno;
            devinfo.AdminPassword = (byte[])t.Info.AdminPassword.Clone();
            return 1;
        }

        public int CKT_GetDeviceInfoEx(int Sno, ref DEVICEINFO devinfo) { return CKT_GetDeviceInfo(Sno, ref devinfo); }

        public int CKT_GetCounts(int Sno, ref int pPersonCount, ref int pFPCount, ref int pClockingsCount)
        {
            var t = T(Sno);
            if (t == null)
                return 0;
            pPersonCount = t.Persons.Count;
            pFPCount = t.Persons.Sum(p => p.FP.Count);
            pClockingsCount = t.Records.Count;
            return 1;
        }

        public int CKT_SetSleepTime(int Sno, int min) { return Set(Sno, t => t.Settings["SleepTime"] = min); }
        public int CKT_SetDefaultAuth(int Sno, int Auth) { return Set(Sno, t => t.Info.DefaultAuth = Auth); }
        public int CKT_SetDoor(int Sno, int Second_Renamed) { return Set(Sno, t => t.Info.LockDelayTime = Second_Renamed); }
        public int CKT_SetDefaultVerify(int Sno, int val) { return Set(Sno, t => t.Settings["DefaultVerify"] = val); }
        public int CKT_SetSpeakerVolume(int Sno, int Volume) { return Set(Sno, t => t.Info.SpeakerVolume = Volume); }
        public int CKT_SetDeviceAdminPassword(int Sno, string Password) { return Set(Sno, t => t.Info.AdminPassword = Bytes(Password, 8)); }
        public int CKT_SetRealtimeMode(int Sno, int RealMode) { return Set(Sno, t => t.Info.RealTimeAllow = RealMode); }
        public int CKT_SetFixWGHead(int Sno, int WGHead) { return Set(Sno, t => t.Info.FixWGHead = WGHead); }
        public int CKT_SetWG(int Sno, int WGMode) { return Set(Sno, t => t.Info.WGOption = WGMode); }
        public int CKT_SetRingAllow(int Sno, int type) { return Set(Sno, t => t.Info.RingAllow = type); }
        public int CKT_SetRepeatKQ(int Sno, int time) { return Set(Sno, t => t.Info.KQRepeatTime = time); }
        public int CKT_SetAutoUpdate(int Sno, int AutoUpdate) { return Set(Sno, t => t.Info.AutoUpdateAllow = AutoUpdate); }
        public int CKT_SetWorkCode(int Sno, int Mode) { return Set(Sno, t => t.Settings["WorkCode"] = Mode); }
        public int CKT_SetDateTimeFormat(int Sno, int dateF, int timeF) { return Set(Sno, t => { t.Settings["DateFormat"] = dateF; t.Settings["TimeFormat"] = timeF; }); }
        public int CKT_SetComparePrecision(int Sno, int bdjd) { return Set(Sno, t => t.Settings["ComparePrecision"] = bdjd); }
        public int CKT_SetComparePrecisionEx(int Sno, int bdjd11, int bdjd1n) { return Set(Sno, t => { t.Settings["ComparePrecision"] = bdjd11; t.Settings["ComparePrecision1N"] = bdjd1n; }); }
        public int CKT_SetDoorAlarmDelay(int Sno, int Second) { return Set(Sno, t => t.Settings["DoorAlarmDelay"] = Second); }
        public int CKT_ResetDevice(int Sno) { return T(Sno) == null ? 0 : 1; }
        public int CKT_RemoteSetDevice(int Sno) { return T(Sno) == null ? 0 : 1; }
        public int CKT_DeleteAdmins(int Sno) { return Set(Sno, t => t.Persons.ForEach(p => p.Other = 0)); }
        #endregion

        #region network
        public int CKT_GetDeviceNetInfo(int Sno, ref NETINFO pNetInfo)
        {
            var t = T(Sno);
            if (t == null)
                return 0;
            pNetInfo = new NETINFO
            {
                IP = (byte[])t.Net.IP.Clone(), Mask = (byte[])t.Net.Mask.Clone(), Gateway = (byte[])t.Net.Gateway.Clone(),
                ServerIP = (byte[])t.Net.ServerIP.Clone(), MAC = (byte[])t.Net.MAC.Clone()
            };
            return 1;
        }

        public int CKT_SetDeviceIPAddr(int Sno, byte[] IP) { return SetNet(Sno, IP, (t, v) => t.Net.IP = v); }
        public int CKT_SetDeviceMask(int Sno, byte[] Mask) { return SetNet(Sno, Mask, (t, v) => t.Net.Mask = v); }
        public int CKT_SetDeviceGateway(int Sno, byte[] Gate) { return SetNet(Sno, Gate, (t, v) => t.Net.Gateway = v); }
        public int CKT_SetDeviceServerIPAddr(int Sno, byte[] Svr) { return SetNet(Sno, Svr, (t, v) => t.Net.ServerIP = v); }
        public int CKT_SetDeviceMAC(int Sno, byte[] MAC) { return SetNet(Sno, MAC, (t, v) => t.Net.MAC = v); }
        public int CKT_SetDevicePort(int Sno, int Pno) { return Set(Sno, t => t.Port = Pno); }
        public int CKT_GetWifiInfo(int Sno, ref WifiInfo wi) { return 0; }
        public int CKT_SetWifiInfo(int Sno, ref WifiInfo wi) { return 0; }
        public int CKT_SetGPRS(int Sno, ref GPRSinfo gpsi) { return 0; }
        public int CKT_GetGPRS(int Sno, ref GPRSinfo gpsi) { return 0; }
        #endregion

        #region clock and door
        public int CKT_GetDeviceClock(int Sno, ref DATETIMEINFO pDateTimeInfo)
        {
            var t = T(Sno);
            if (t == null)
                return 0;
            var n = DateTime.Now + t.ClockOffset;
            pDateTimeInfo = new DATETIMEINFO
            {
                Year_Renamed = (ushort)n.Year, Month_Renamed = (byte)n.Month, Day_Renamed = (byte)n.Day,
                Hour_Renamed = (byte)n.Hour, Minute_Renamed = (byte)n.Minute, Second_Renamed = (byte)n.Second
            };
            return 1;
        }

        public int CKT_SetDeviceClock(int Sno, ref DATETIMEINFO pDateTimeInfo)
        {
            var d = pDateTimeInfo;
            return Set(Sno, t => t.ClockOffset = new DateTime(d.Year_Renamed, d.Month_Renamed, d.Day_Renamed, d.Hour_Renamed, d.Minute_Renamed, d.Second_Renamed) - DateTime.Now);
        }

        public int CKT_SetDeviceDate(int Sno, ushort Year_Renamed, byte Month_Renamed, byte Day_Renamed)
        {
            return Set(Sno, t => { var n = DateTime.Now + t.ClockOffset; t.ClockOffset = new DateTime(Year_Renamed, Month_Renamed, Day_Renamed) + n.TimeOfDay - DateTime.Now; });
        }

        public int CKT_SetDeviceTime(int Sno, byte Hour_Renamed, byte Minute_Renamed, byte Second_Renamed)
        {
            return Set(Sno, t => { var n = DateTime.Now + t.ClockOffset; t.ClockOffset = n.Date + new TimeSpan(Hour_Renamed, Minute_Renamed, Second_Renamed) - DateTime.Now; });
        }

        public int CKT_GetDaylightSavingTime(int Sno, byte[] dst) { return 0; }
        public int CKT_SetDaylightSavingTime(int Sno, byte[] dst) { return 0; }
        public int CKT_ForceOpenLock(int Sno) { return Set(Sno, t => t.DoorOpened++); }

        public int CKT_GetDoorState(int Sno, ref int pState)
        {
            var t = T(Sno);
            if (t == null)
                return 0;
            pState = 0;
            return 1;
        }
        #endregion

        #region persons and fingerprints
        public int CKT_ListPersonInfo(int Sno, ref int pRecordCount, ref int ppPersons)
        {
            var t = T(Sno);
            if (t == null)
                return 0;
            var all = t.Persons.Select(ToStruct).ToArray();
            pRecordCount = all.Length;
            ppPersons = all.Length == 0 ? 0 : Alloc(all, Marshal.SizeOf(typeof(PERSONINFO)));
            return 1;
        }

        public int CKT_ListPersonInfoEx(int Sno, ref int ppLongRun)
        {
            var t = T(Sno);
            if (t == null)
                return 0;
            // The long-run handle carries the persons; the progress call chosen decides the struct.
            ppLongRun = StartLongRun(t.Persons.ToArray());
            return 1;
        }

        int PersonProgress<TS>(int pLongRun, ref int pRecCount, ref int pRetCount, ref int ppPersons, Func<Person, TS> map)
        {
            Queue<Array> q;
            lock (longRuns)
            {
                if (!longRuns.TryGetValue(pLongRun, out q))
                    return 0;
                if (q.Count > 0 && q.Peek() is Person[])
                    longRuns[pLongRun] = new Queue<Array>(q.Select(a => (Array)a.Cast<Person>().Select(map).ToArray()));
            }
            return Progress(pLongRun, ref pRecCount, ref pRetCount, ref ppPersons);
        }

        public int CKT_ListPersonProgress(int pLongRun, ref int pRecCount, ref int pRetCount, ref int ppPersons)
        {
            return PersonProgress(pLongRun, ref pRecCount, ref pRetCount, ref ppPersons, ToStruct);
        }

        public int CKT_ListPersonProgressEx(int pLongRun, ref int pRecCount, ref int pRetCount, ref int ppPersons)
        {
            return CKT_ListPersonProgress(pLongRun, ref pRecCount, ref pRetCount, ref ppPersons);
        }

        public int CKT_ListPersonProgressLongName(int pLongRun, ref int pRecCount, ref int pRetCount, ref int ppPersons)
        {
            return PersonProgress(pLongRun, ref pRecCount, ref pRetCount, ref ppPersons, ToStructEx);
        }

        public int CKT_ModifyPersonInfo(int Sno, ref PERSONINFO person)
        {
            var p0 = person;
            return Set(Sno, t =>
            {
                var p = FindPerson(t, p0.PersonID, true);
                p.Name = Text(p0.Name); p.Password = Text(p0.Password); p.CardNo = p0.CardNo;
                p.Dept = p0.Dept; p.Group = p0.Group; p.KQOption = p0.KQOption; p.Other = p0.Other;
            });
        }

        public int CKT_ModifyPersonInfoLongName(int Sno, ref PERSONINFOEX person)
        {
            var p0 = person;
            return Set(Sno, t =>
            {
                var p = FindPerson(t, p0.PersonID, true);
                p.Name = Text(p0.Name); p.Password = Text(p0.Password); p.CardNo = p0.CardNo;
                p.Dept = p0.Dept; p.Group = p0.Group; p.KQOption = p0.KQOption; p.Other = p0.Other;
            });
        }

        public int CKT_DeletePersonInfo(int Sno, int PersonID, int backupID)
        {
            var t = T(Sno);
            var p = t == null ? null : FindPerson(t, PersonID, false);
            if (p == null)
                return 0;
            // backupID 0xFF deletes the person with everything enrolled; a finger number deletes that finger only.
            if (backupID >= 1 && backupID <= 10)
                p.FP.Remove(backupID);
            else
                t.Persons.Remove(p);
            return 1;
        }

        public int CKT_EraseAllPerson(int Sno) { return Set(Sno, t => t.Persons.Clear()); }
        public int CKT_DeleteAllPersonInfo(int Sno) { return CKT_EraseAllPerson(Sno); }

        public int CKT_GetFPTemplate(int Sno, int PersonID, int FPID, ref int pFPData, ref int FPDataLen)
        {
            var t = T(Sno);
            var p = t == null ? null : FindPerson(t, PersonID, false);
            byte[] fp;
            if (p == null || !p.FP.TryGetValue(FPID, out fp))
                return 0;
            FPDataLen = fp.Length;
            pFPData = Alloc((byte[])fp.Clone(), 1);
            return 1;
        }

        public int CKT_PutFPTemplate(int Sno, int PersonID, int FPID, byte[] pFPData, int FPDataLen)
        {
            var t = T(Sno);
            var p = t == null ? null : FindPerson(t, PersonID, false);
            if (p == null || pFPData == null || FPID < 1 || FPID > 10)
                return 0;
            p.FP[FPID] = pFPData.Take(FPDataLen).ToArray();
            return 1;
        }

        public int CKT_GetFPTemplateSaveFile(int Sno, int PersonID, int FPID, string FPDataFilename)
        {
            int address = 0, len = 0;
            if (CKT_GetFPTemplate(Sno, PersonID, FPID, ref address, ref len) == 0)
                return 0;
            var data = new byte[len];
            RtlMoveMemory(data, address, len);
            CKT_FreeMemory(address);
            File.WriteAllBytes(FPDataFilename, data);
            return 1;
        }

        public int CKT_PutFPTemplateLoadFile(int Sno, int PersonID, int FPID, string FPDataFilename)
        {
            if (!File.Exists(FPDataFilename))
                return 0;
            var data = File.ReadAllBytes(FPDataFilename);
            return CKT_PutFPTemplate(Sno, PersonID, FPID, data, data.Length);
        }

        public int CKT_GetFPRawData(int Sno, int PersonID, int FPID, byte[] FPRawData) { return 0; }
        public int CKT_PutFPRawData(int Sno, int PersonID, int FPID, ref byte FPRawData, int FPDataLen) { return 0; }
        public int CKT_GetFPRawDataSaveFile(int Sno, int PersonID, int FPID, string FPDataFilename) { return 0; }
        public int CKT_PutFPRawDataLoadFile(int Sno, int PersonID, int FPID, string FPDataFilename) { return 0; }
        public int CKT_RegisterFPRawData(int Sno, int userid, byte backcode, byte regcnt) { return 0; }
        public int CKT_GetRealTimeImage(int Sno, ref int width, ref int heigh, byte[] data) { return 0; }
        #endregion

        #region clockings
        public int CKT_ClearClockingRecord(int Sno, int type, int count)
        {
            // type 0 erases the clockings (count 0 = all of them, else the oldest count ones); 1 clears the "new" marks.
            return Set(Sno, t =>
            {
                if (type == 1)
                    t.Records.ForEach(r => r.New = false);
                else if (count <= 0)
                    t.Records.Clear();
                else
                    t.Records.RemoveRange(0, Math.Min(count, t.Records.Count));
            });
        }

        int StartClockings(int Sno, ref int ppLongRun, Func<Clocking, bool> which)
        {
            var t = T(Sno);
            if (t == null)
                return 0;
            ppLongRun = StartLongRun(t.Records.Where(which).Select(ToStruct).ToArray());
            return 1;
        }

        public int CKT_GetClockingRecordEx(int Sno, ref int ppLongRun) { return StartClockings(Sno, ref ppLongRun, r => true); }
        public int CKT_GetClockingNewRecordEx(int Sno, ref int ppLongRun) { return StartClockings(Sno, ref ppLongRun, r => r.New); }

        public int CKT_GetClockingRecordProgress(int pLongRun, ref int pRecCount, ref int pRetCount, ref int ppPersons)
        {
            return Progress(pLongRun, ref pRecCount, ref pRetCount, ref ppPersons);
        }

        public int CKT_GetClockingRecordCountBy(int Sno, uint userid, uint starttime, uint endtime, ref uint cnt)
        {
            var t = T(Sno);
            if (t == null)
                return 0;
            cnt = (uint)t.Records.Count(r => userid == 0 || r.PersonID == userid);
            return 1;
        }

        public int CKT_GetClockingRecordBy(int Sno, ref int ppLongRun, uint userid, uint starttime, uint endtime)
        {
            return StartClockings(Sno, ref ppLongRun, r => userid == 0 || r.PersonID == userid);
        }

        public int CKT_ReadRealtimeClocking(ref int ppClockings) { return 0; }
        #endregion

        #region time sections, groups, bells
        public int CKT_GetTimeSection(int Sno, int ord, IntPtr ts)
        {
            var t = T(Sno);
            if (t == null || ts == IntPtr.Zero)
                return 0;
            TIMESECT[] s;
            if (!t.TimeSections.TryGetValue(ord, out s))
                s = new TIMESECT[7];
            int size = Marshal.SizeOf(typeof(TIMESECT));
            for (int i = 0; i < s.Length; i++)
                Marshal.StructureToPtr(s[i], ts + i * size, false);
            return 1;
        }

        public int CKT_SetTimeSection(int Sno, int ord, TIMESECT[] ts)
        {
            return ts == null ? 0 : Set(Sno, t => t.TimeSections[ord] = (TIMESECT[])ts.Clone());
        }

        public int CKT_GetGroup(int Sno, int ord, int[] grp)
        {
            return Set(Sno, t =>
            {
                int[] g;
                if (t.Groups.TryGetValue(ord, out g))
                    Array.Copy(g, grp, Math.Min(g.Length, grp.Length));
                else
                    Array.Clear(grp, 0, grp.Length);
            });
        }

        public int CKT_SetGroup(int Sno, int ord, int[] grp)
        {
            return grp == null ? 0 : Set(Sno, t => t.Groups[ord] = (int[])grp.Clone());
        }

        public int CKT_GetHitRingInfo(int Sno, IntPtr hri)
        {
            var t = T(Sno);
            if (t == null || hri == IntPtr.Zero)
                return 0;
            int size = Marshal.SizeOf(typeof(RINGTIME));
            for (int i = 0; i < t.Rings.Length; i++)
                Marshal.StructureToPtr(t.Rings[i], hri + i * size, false);
            return 1;
        }

        public int CKT_SetHitRingInfo(int Sno, int ord, ref RINGTIME ring)
        {
            var r = ring;
            if (ord < 1 || ord > 30)
                return 0;
            return Set(Sno, t => t.Rings[ord - 1] = r);
        }

        public int CKT_GetStateChangeInfo(int Sno, int ord, byte[] sc) { return 0; }
        public int CKT_SetStateChangeInfo(int Sno, int ord, byte[] sc) { return 0; }
        public int CKT_GetKQState(int Sno, ref CKT_KQState kqs) { return 0; }
        public int CKT_SetKQState(int Sno, ref CKT_KQState kqs) { return 0; }
        #endregion

        #region not answered by the stand-in
        public int CKT_GetPictureFileHead(int Sno, int param, int reqcount, IntPtr ts, ref int RetCount) { RetCount = 0; return 0; }
        public int CKT_GetPictureFile(int Sno, int usrID, string phead, string pfile) { return 0; }
        public int CKT_DelPictureFile(int Sno, int usrID, string phead, string pfile) { return 0; }
        public int CKT_GetMessageByIndex(int Sno, int idx, ref CKT_MessageInfo msg) { return 0; }
        public int CKT_AddMessage(int Sno, ref CKT_MessageInfo msg) { return 0; }
        public int CKT_GetAllMessageHead(int Sno, IntPtr mh) { return 0; }
        public int CKT_DelMessageByIndex(int Sno, int idx) { return 0; }
        public int CKT_VerifyFirmware(int Sno, ref VerifyFirmware vf) { return 0; }
        public int CKT_UploadFile(int Sno, ref UploadFile uf) { return 0; }
        #endregion
    }
}
