// Stands in for the AVCom SDK of the M4-XP/M6-XP terminals (its CChex_* native library), which cannot
// be had here. Only what AVCom_Device and devices_shared call. As with the SDK, requests are queued
// and answered by messages that the caller pumps with CChex_Update (one message a call; a list comes
// as one message an item followed by an end message). A terminal answers only on 127.0.0.1 /
// localhost; each address:port is one terminal kept in memory for the life of the process: persons,
// fingerprint templates, clock and clockings; what the program writes is read back.
// Clockings a tester wants come from the plain file named by the environment variable
// AVCOM_STANDIN_RECORDS, loaded when a terminal is first connected. One clocking a line:
//   employeeId,yyyy-MM-dd HH:mm:ss[,recordType[,verifyMode[,workCode]]]
// Blank lines and lines starting with # are skipped.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;

namespace CModule.Devices
{
    public static class AVCom
    {
        public enum MsgType
        {
            None = 0,
            DevInfo,
            RecordInfo,
            RecordEnd,
            DeleteRecords,
            PersonInfo,
            PersonEnd,
            ModifyPerson,
            DeletePerson,
            FingerPrint,
            UploadFingerPrint,
            SetTime,
            OpenDoor
        }

        public class Message
        {
            public int DevIdx;
            public MsgType Type;
            /// <summary>0 success, anything else a device error.</summary>
            public int Result;
            public object Data;
        }

        public class DevInfo
        {
            public string Serial, Model, Firmware;
            public int Persons, FingerPrints, Records;
            public DateTime Clock;
        }

        public class RecordInfo
        {
            public string EmployeeId;
            public DateTime Time;
            public int RecordType, VerifyMode, WorkCode;
        }

        public class PersonInfo
        {
            public string EmployeeId, Name = "", Password = "", Card = "";
            public int Group, Privilege;
        }

        public class FingerPrint
        {
            public string EmployeeId;
            public int FpIdx;
            public byte[] Data;
        }

        class Terminal
        {
            public readonly List<RecordInfo> Records = new List<RecordInfo>();
            public readonly List<PersonInfo> Persons = new List<PersonInfo>();
            public readonly Dictionary<string, byte[]> Fingers = new Dictionary<string, byte[]>();
            public TimeSpan ClockOffset;
            public int DoorOpened;
        }

        static readonly Dictionary<string, Terminal> terminals = new Dictionary<string, Terminal>();
        static readonly Dictionary<int, Queue<Message>> queues = new Dictionary<int, Queue<Message>>();
        static readonly Dictionary<int, Terminal> connections = new Dictionary<int, Terminal>();
        static int nextHandle = 1, nextDev = 1;
        static bool initialized;

        public static int CChex_Init()
        {
            initialized = true;
            return 1;
        }

        public static int CChex_Start()
        {
            if (!initialized)
                return 0;
            lock (queues)
            {
                queues[nextHandle] = new Queue<Message>();
                return nextHandle++;
            }
        }

        public static void CChex_Stop(int handle)
        {
            lock (queues)
                queues.Remove(handle);
        }

        /// <summary>The device index of the new connection, or -1 when nothing answers.</summary>
        public static int CChex_ClientConnect(int handle, string ip, int port)
        {
            if (!queues.ContainsKey(handle) || (ip != "127.0.0.1" && ip != "localhost"))
                return -1;
            lock (terminals)
            {
                string key = ip + ":" + port;
                Terminal t;
                if (!terminals.TryGetValue(key, out t))
                {
                    terminals[key] = t = new Terminal();
                    string path = Environment.GetEnvironmentVariable("AVCOM_STANDIN_RECORDS");
                    if (!string.IsNullOrEmpty(path) && File.Exists(path))
                    {
                        foreach (var line in File.ReadAllLines(path).Select(l => l.Trim()).Where(l => l.Length > 0 && !l.StartsWith("#")))
                        {
                            var f = line.Split(',').Select(x => x.Trim()).ToArray();
                            t.Records.Add(new RecordInfo
                            {
                                EmployeeId = f[0],
                                Time = DateTime.ParseExact(f[1], "yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture),
                                RecordType = f.Length > 2 ? int.Parse(f[2]) : 0,
                                VerifyMode = f.Length > 3 ? int.Parse(f[3]) : 0,
                                WorkCode = f.Length > 4 ? int.Parse(f[4]) : 0
                            });
                        }
                    }
                }
                connections[nextDev] = t;
                return nextDev++;
            }
        }

        public static void CChex_ClientDisconnect(int handle, int devIdx)
        {
            lock (terminals)
                connections.Remove(devIdx);
        }

        /// <summary>1 and the next message, or 0 and null when none is waiting.</summary>
        public static int CChex_Update(int handle, out Message msg)
        {
            msg = null;
            lock (queues)
            {
                Queue<Message> q;
                if (queues.TryGetValue(handle, out q) && q.Count > 0)
                    msg = q.Dequeue();
            }
            return msg == null ? 0 : 1;
        }

        static int Post(int handle, int devIdx, Func<Terminal, IEnumerable<Message>> answer)
        {
            Terminal t;
            lock (terminals)
                if (!connections.TryGetValue(devIdx, out t))
                    return -1;
            lock (queues)
            {
                Queue<Message> q;
                if (!queues.TryGetValue(handle, out q))
                    return -1;
                foreach (var m in answer(t).ToList())
                {
                    m.DevIdx = devIdx;
                    q.Enqueue(m);
                }
            }
            return 1;
        }

        static IEnumerable<Message> One(MsgType type, int result = 0, object data = null)
        {
            yield return new Message { Type = type, Result = result, Data = data };
        }

        public static int CChex_GetBasicConfigInfo(int handle, int devIdx)
        {
            return Post(handle, devIdx, t => One(MsgType.DevInfo, 0, new DevInfo
            {
                Serial = "AVCOM" + devIdx.ToString("000000"), Model = "XP", Firmware = "stand-in 1.0",
                Persons = t.Persons.Count, FingerPrints = t.Fingers.Count, Records = t.Records.Count,
                Clock = DateTime.Now + t.ClockOffset
            }));
        }

        public static int CChex_SetTime(int handle, int devIdx, DateTime time)
        {
            return Post(handle, devIdx, t => { t.ClockOffset = time - DateTime.Now; return One(MsgType.SetTime); });
        }

        public static int CChex_OpenDoor(int handle, int devIdx)
        {
            return Post(handle, devIdx, t => { t.DoorOpened++; return One(MsgType.OpenDoor); });
        }

        public static int CChex_DownloadAllRecords(int handle, int devIdx)
        {
            return Post(handle, devIdx, t => t.Records.Select(r => new Message { Type = MsgType.RecordInfo, Data = r })
                .Concat(One(MsgType.RecordEnd, 0, t.Records.Count)));
        }

        public static int CChex_ClearAllRecords(int handle, int devIdx)
        {
            return Post(handle, devIdx, t => { t.Records.Clear(); return One(MsgType.DeleteRecords); });
        }

        public static int CChex_ListPersonInfo(int handle, int devIdx)
        {
            return Post(handle, devIdx, t => t.Persons.Select(p => new Message { Type = MsgType.PersonInfo, Data = p })
                .Concat(One(MsgType.PersonEnd, 0, t.Persons.Count)));
        }

        public static int CChex_ModifyPersonInfo(int handle, int devIdx, PersonInfo person)
        {
            return Post(handle, devIdx, t =>
            {
                if (person == null || string.IsNullOrEmpty(person.EmployeeId))
                    return One(MsgType.ModifyPerson, 1);
                t.Persons.RemoveAll(p => p.EmployeeId == person.EmployeeId);
                t.Persons.Add(person);
                return One(MsgType.ModifyPerson, 0, person.EmployeeId);
            });
        }

        public static int CChex_DeletePersonInfo(int handle, int devIdx, string employeeId)
        {
            return Post(handle, devIdx, t =>
            {
                int n = t.Persons.RemoveAll(p => p.EmployeeId == employeeId);
                foreach (var k in t.Fingers.Keys.Where(k => k.StartsWith(employeeId + "/")).ToList())
                    t.Fingers.Remove(k);
                return One(MsgType.DeletePerson, n > 0 ? 0 : 1, employeeId);
            });
        }

        public static int CChex_DownloadFingerPrint(int handle, int devIdx, string employeeId, int fpIdx)
        {
            return Post(handle, devIdx, t =>
            {
                byte[] data;
                bool ok = t.Fingers.TryGetValue(employeeId + "/" + fpIdx, out data);
                return One(MsgType.FingerPrint, ok ? 0 : 1, new FingerPrint { EmployeeId = employeeId, FpIdx = fpIdx, Data = ok ? (byte[])data.Clone() : null });
            });
        }

        public static int CChex_UploadFingerPrint(int handle, int devIdx, string employeeId, int fpIdx, byte[] data)
        {
            return Post(handle, devIdx, t =>
            {
                if (data == null || !t.Persons.Any(p => p.EmployeeId == employeeId))
                    return One(MsgType.UploadFingerPrint, 1);
                t.Fingers[employeeId + "/" + fpIdx] = (byte[])data.Clone();
                return One(MsgType.UploadFingerPrint, 0, employeeId);
            });
        }
    }
}
