/*
 * Drives an iris/face terminal through one client object kept in devices_shared. Every instance
 * uses that client, so all calls go through whichever client the CMI property last created.
 * Connect opens the link, over LAN after an optional port check or over USB, and by default sets
 * the clock. GetRecords, GetUsers and GetBiometricData read logs, users and biometrics into the
 * application's record, user and bioInfo types. SetUsers, DelUsers and SetBiometricData write them
 * back one user at a time. Start, steps and outcome are reported through EReportStatus, and the
 * occupato_CMI flag marks the terminal kind as busy between OccupyResource and FreeResource.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using AlraTo.Client;
using AlraTo.Client.Entities;
using tscore;
using ToolKit;

namespace CModule.Devices
{
    /// <summary>
    /// Driver of the iris/face terminal (devList_CMI) over AlraTo.Client's UMXClient, shared as
    /// devices_shared.CMI_Client. A user is known to the terminal by UUID = user number. Biometrics
    /// are kept as the device form keeps them: CMI_Face at index 0 with sData1 made of
    /// "EncodeCMIString|feature hex|image hex:" for each face; CMI_Iris at index 1 (left) and 2
    /// (right) with sData1 the template as hex and sData2 the eye image as hex.
    /// </summary>
    public class CMI_Device : TS_Device, IA_Device, IAreaTreeObject
    {
        #region [props]

        /// <summary>
        /// A new shared client is built when there is none or its type does not match this device's
        /// connection mode. Alternating a USB and a LAN terminal therefore replaces the client on
        /// each switch; the earlier client is overwritten in devices_shared.
        /// </summary>
        public IUMXClient CMI
        {
            get
            {
                // a terminal on the USB cable is reached through the native client (UMXClient_C) only
                ClientType type = connType == ts_connection_mode.usb_cable ? ClientType.UMX_C_Wrapper : ClientType.UMX_Native;
                if (devices_shared.CMI_Client == null || devices_shared.CMI_Client.ClientType != type)
                {
                    devices_shared.CMI_Client = (IUMXClient)new ClientFactory().Client(type);
                }
                return devices_shared.CMI_Client;
            }
        }

        #endregion

        #region [ctor]

        public CMI_Device() { }

        public CMI_Device(DataRow dr)
            : base(dr)
        {
        }

        #endregion

        #region [helpers]

        /// <summary>
        /// Uppercase hex, two digits per byte: {0x0A, 0xFF} gives "0AFF". Null gives an empty
        /// string, which FromHex turns back into an empty array.
        /// </summary>
        private static string Hex(byte[] data)
        {
            return data == null ? "" : string.Concat(data.Select(x => x.ToString("X2")));
        }

        /// <summary>
        /// Reads pairs of hex digits: "0AFF" gives {0x0A, 0xFF}. Null or empty gives an empty
        /// array, and an odd trailing digit is ignored because Length / 2 rounds down. A non-hex
        /// pair makes Convert.ToByte throw a FormatException.
        /// </summary>
        private static byte[] FromHex(string hex)
        {
            hex = hex ?? "";
            byte[] data = new byte[hex.Length / 2];
            for (int i = 0; i < data.Length; i++)
            {
                data[i] = Convert.ToByte(hex.Substring(i * 2, 2), 16);
            }
            return data;
        }

        #endregion

        #region [public]

        /// <summary>
        /// Returns true only when the client reports a connection. A LAN device failing the port
        /// check within max_latency ms, or any mode other than LAN or USB, leaves Ret false and
        /// ends in Disconnect with ConnFailed. The LAN and USB calls differ only in the eighth
        /// argument, true for USB. A clock failure does not change the result, because SyncClock
        /// catches its own exceptions.
        /// </summary>
        public bool Connect(bool ForceSyncClock = true, bool ping_device = true, int max_latency = 750)
        {
            bool Ret = false;
            try
            {
                EReportStatus(DeviceStatusReport.Connecting, (string)null);
                if (connType == ts_connection_mode.lan && (!ping_device || CheckNetPort(max_latency)))
                {
                    Ret = CMI.Connect(addr, "", false, true, true, false, -1, false, false, "", "");
                }
                else if (connType == ts_connection_mode.usb_cable)
                {
                    Ret = CMI.Connect(addr, "", false, true, true, false, -1, true, false, "", "");
                }

                if (Ret && ForceSyncClock)
                {
                    SyncClock();
                }
            }
            catch (Exception ex)
            {
                tsglobal.WriteLog("Ex[CMI->Connect]:" + ex.Message, true);
                Ret = false;
            }

            if (!Ret)
            {
                System.Console.WriteLine("CMI->Connect: [" + addr + "] connessione fallita");
                // Disconnect with ConnFailed both closes the shared client and raises the failure
                // status.
                Disconnect(DeviceStatusReport.ConnFailed);
            }
            else
            {
                EReportStatus(DeviceStatusReport.Connected, (string)null);
            }
            return Ret;
        }

        /// <summary>
        /// Calls the client only when a shared client already exists, so a call with none creates
        /// nothing. If this device's mode differs from the client's type, the CMI property first
        /// swaps in a new client and disconnects that one. Disconnected itself is never raised
        /// here, only other values such as ConnFailed, and every exception is swallowed.
        /// </summary>
        public void Disconnect(DeviceStatusReport EventToRaise = DeviceStatusReport.Disconnected)
        {
            try
            {
                if (devices_shared.CMI_Client != null)
                {
                    CMI.Disconnect();
                }
                if (EventToRaise != DeviceStatusReport.Disconnected)
                {
                    EReportStatus(EventToRaise, (string)null);
                }
            }
            catch { }
        }

        /// <summary>
        /// The busy flag is a static in devices_shared: one flag for all terminals of this kind,
        /// not one per device. OccupyResource and FreeResource set it without checking its current
        /// value.
        /// </summary>
        public bool IsResourceFree()
        {
            return !devices_shared.occupato_CMI;
        }

        public void OccupyResource()
        {
            Console.WriteLine("{0}[{1}]: occupato_CMI = TRUE", devName, devNum);
            devices_shared.occupato_CMI = true;
        }

        public void FreeResource()
        {
            Console.WriteLine("{0}[{1}]: occupato_CMI = FALSE", devName, devNum);
            devices_shared.occupato_CMI = false;
        }

        /// <summary>
        /// Only info.iRec is refreshed, and info is created first when missing. A client exception
        /// gives false and leaves info as it was.
        /// </summary>
        public bool GetRecordsCount()
        {
            if (info == null)
            {
                info = new TS_Device_info(devType);
            }
            try
            {
                info.iRec = CMI.GetLogCount();
                return true;
            }
            catch (Exception ex)
            {
                Console.WriteLine("[Ex]CMI->GetRecordsCount: " + ex.Message);
                return false;
            }
        }

        /// <summary>
        /// Builds a fresh info object on each call. If any client call throws, info becomes null
        /// rather than keeping partial or earlier values. The user count needs a download of the
        /// full user list.
        /// </summary>
        public bool GetInfo()
        {
            try
            {
                info = new TS_Device_info(devType);
                info.strVendor = "CMI";
                info.strmodello = devType.ToString();
                info.strserial = CMI.SerialNumber ?? "";
                info.strFW = CMI.GetVersion() ?? "";
                info.iRec = CMI.GetLogCount();
                info.iUsers = CMI.GetAllUserList().Count;
                info.StrUtenti = info.iUsers.ToString();
                return true;
            }
            catch
            {
                info = null;
                return false;
            }
        }

        /// <summary>
        /// Downloads all logs in one call, then turns each log with a positive subject id into a
        /// TS_Record. Logs without such an id still count as downloaded but yield no record. In the
        /// background a cancelled run returns null. On an exception the records built so far are
        /// returned and Error is raised.
        /// </summary>
        public List<TS_Record> GetRecords(string download_id = "", bool isBackground = false)
        {
            List<TS_Record> Ret = new List<TS_Record>();
            int shortcut_smartsync_clearafter = tsglobal.Iapp.shortcut_smartsync_clearafter;
            // Wraps the global background worker for this terminal kind. Its CancellationPending
            // is checked on each log together with STOP_ALL.
            BGW_controller MyBackgroundWorker = new BGW_controller(tsglobal.bgDownload_CMI);
            int idwRecords = 0, recs_downloaded = 0;
            try
            {
                if (!isBackground)
                {
                    Cursor.Current = Cursors.WaitCursor;
                }
                System.Console.WriteLine("Scarico da " + devicename_for_log + " in corso...");

                List<Log> logs = CMI.GetAllLogs() ?? new List<Log>();
                idwRecords = logs.Count;
                if (info == null)
                {
                    info = new TS_Device_info(devType);
                }
                info.iRec = idwRecords;
                EReportStatus(DeviceStatusReport.GetRecordsStart, idwRecords);

                foreach (Log log in logs)
                {
                    if (tsglobal.STOP_ALL || MyBackgroundWorker.CancellationPending)
                    {
                        EReportStatus(DeviceStatusReport.Canceling, (string)null);
                        break;
                    }
                    // Progress is sent every fifth log: with 200 logs, the report at
                    // recs_downloaded 50 gives 50 * 100 / 200 = 25%. idwRecords is at least 1
                    // here, because the loop runs only over a non-empty list.
                    if (isBackground && (recs_downloaded % 5) == 0)
                    {
                        MyBackgroundWorker.ReportProgress((recs_downloaded * 100) / idwRecords, this);
                    }
                    EReportStatus(DeviceStatusReport.GetRecordsStep, 1);
                    recs_downloaded++;

                    // Only logs of a known subject are clockings (device events carry none).
                    int idUser = (log.SubjectUID ?? "").ToInt();
                    if (idUser <= 0)
                    {
                        continue;
                    }
                    TS_Record rec = new TS_Record();
                    rec.deviceNum = devNum;
                    rec.idLog = 0;
                    rec.idUser = idUser;
                    rec.logCode = 0;
                    rec.logTime = log.Timestamp;
                    // A log without TAKey is taken as OpenDoor; otherwise the key is cast straight
                    // to ts_directions.
                    rec.SetDirection((ts_directions)(log.TAKey ?? (int)ts_directions.OpenDoor), this);
                    rec.logMode = (int)TS_RecordMode.Iris;
                    Ret.Add(rec);
                }

                // SmartSync wipes the logs only after a full, uncancelled background download that
                // built records and reached the threshold. With a threshold of 1000, 1200 logs all
                // read are deleted; 800 logs, or a run stopped at 600 of 1200, are kept.
                if (isBackground
                    && Ret.Count > 0
                    && !MyBackgroundWorker.CancellationPending
                    && idwRecords >= shortcut_smartsync_clearafter && idwRecords > 0
                    && idwRecords == recs_downloaded)
                {
                    // The log line is written only when the wipe succeeded and SmartSync logging
                    // is enabled.
                    if (DelRecords() && tsglobal.Iapp.shortcut_smartsync_logger)
                    {
                        tsglobal.WriteLog(String.Format("{0}: records wiped by SmartSync [threshold reached: {1}/{2}]",
                            devicename_for_log, idwRecords, shortcut_smartsync_clearafter), false);
                    }
                }

                if (!MyBackgroundWorker.CancellationPending)
                {
                    EReportStatus(DeviceStatusReport.Completed, (string)null);
                }
            }
            catch (Exception ex)
            {
                System.Console.WriteLine("dlRecord_CMI [" + addr + "] " + devicename_for_log + " eccezione generata: " + ex.Message);
                if (!isBackground)
                {
                    Cursor.Current = Cursors.Default;
                    MessageBox.Show(ex.Message, "Oops!", MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                EReportStatus(DeviceStatusReport.Error, ex.Message);
            }

            if (!isBackground)
            {
                Cursor.Current = Cursors.Default;
            }
            // Callers must tell null (cancelled) from an empty list (nothing read).
            if (isBackground && MyBackgroundWorker.CancellationPending)
            {
                Ret = null;
            }
            return Ret;
        }

        public bool SyncClock()
        {
            return SyncClock(DateTime.Now);
        }

        /// <summary>
        /// Sends local time as text with a 24-hour clock and whole seconds; fractions are dropped.
        /// A client exception gives false.
        /// </summary>
        public bool SyncClock(DateTime date_and_time)
        {
            try
            {
                CMI.SetDeviceTime(date_and_time.ToString("yyyy-MM-dd HH:mm:ss"));
                return true;
            }
            catch (Exception ex)
            {
                Console.WriteLine("[Ex]CMI->SyncClock: " + ex.Message);
                return false;
            }
        }

        public bool OpenDoor()
        {
            try
            {
                CMI.Relay(true);
                return true;
            }
            catch (Exception ex)
            {
                Console.WriteLine("[Ex]CMI->OpenDoor: " + ex.Message);
                return false;
            }
        }

        /// <summary>
        /// Deletes every log on the terminal. GetRecords calls this for the SmartSync wipe.
        /// </summary>
        public bool DelRecords()
        {
            try
            {
                CMI.DeleteAllLogs();
                return true;
            }
            catch (Exception ex)
            {
                Console.WriteLine("[Ex]CMI->DelRecords: " + ex.Message);
                return false;
            }
        }

        /// <summary>
        /// Joins two client lists by UUID: user info gives card, PIN, group and admin flag, and
        /// subjects give names. Subjects with a null UID are dropped and duplicates keep the first,
        /// so building the dictionary cannot fail on repeated keys. A user without a subject gets
        /// empty names. On an exception the result is an empty list, discarding users already read.
        /// </summary>
        public List<CTS_User> GetUsers(ref bool Cancel)
        {
            List<CTS_User> Ret = new List<CTS_User>();
            try
            {
                List<UserInfo> infos = CMI.GetAllUserInfo() ?? new List<UserInfo>();
                Dictionary<string, Subject> subjects = (CMI.GetAllSubjects() ?? new List<Subject>())
                    .Where(s => s.SubjectUID != null).GroupBy(s => s.SubjectUID).ToDictionary(g => g.Key, g => g.First());
                EReportStatus(DeviceStatusReport.GetUsersStart, infos.Count);

                foreach (UserInfo ui in infos)
                {
                    if (Cancel)
                    {
                        EReportStatus(DeviceStatusReport.Canceling, (string)null);
                        break;
                    }
                    EReportStatus(DeviceStatusReport.GetUsersStep);
                    // UUIDs that ToInt does not turn into a positive number are skipped.
                    int id = (ui.UUID ?? "").ToInt();
                    if (id <= 0)
                    {
                        continue;
                    }
                    Subject s;
                    subjects.TryGetValue(ui.UUID, out s);
                    // Username is "last first" trimmed, so a user with only a first name gets just
                    // that name.
                    Ret.Add(new CTS_User()
                    {
                        idUser = id,
                        Nome = s?.FirstName ?? "",
                        Cognome = s?.LastName ?? "",
                        Username = ((s?.LastName ?? "") + " " + (s?.FirstName ?? "")).Trim(),
                        Card = ui.Card ?? "",
                        Pwd = ui.Pin ?? "",
                        tzGroup = ui.GroupIndex,
                        isAdmin = ui.Admin > 0
                    });
                }

                if (!Cancel)
                {
                    EReportStatus(DeviceStatusReport.Completed, (string)null);
                }
            }
            catch (Exception err)
            {
                EReportStatus(DeviceStatusReport.Error, err.Message);
                System.Console.WriteLine("[Ex]CMI->GetUsers: " + err.Message);
                Ret = new List<CTS_User>();
            }
            return Ret;
        }

        /// <summary>
        /// Adds the user when the terminal does not list its UUID, otherwise updates both user info
        /// and subject. The first failing user is marked failed and ends the loop, so later users
        /// get neither SetSuccess nor SetFailed. StopCommand also ends the loop between users. The
        /// final status carries the success count.
        /// </summary>
        public dev_userCmd_result SetUsers(List<CTS_User> users, ref bool StopCommand)
        {
            EReportStatus(DeviceStatusReport.SetUsersStart, users.Count);
            dev_userCmd_result Ret = new dev_userCmd_result(Edevice_command.SetUsers, users);
            foreach (var i_users in users)
            {
                if (StopCommand)
                {
                    break;
                }
                EReportStatus(DeviceStatusReport.SetUsersStep, i_users.idUser);
                try
                {
                    string uuid = i_users.idUser.ToString();
                    UserInfo ui = new UserInfo
                    {
                        UUID = uuid,
                        Card = i_users.GetCard(10),
                        Pin = i_users.Pwd,
                        Admin = i_users.isAdmin ? 1 : 0,
                        GroupIndex = i_users.tzGroup
                    };
                    // FirstName falls back to Username only when Nome and Cognome are both empty.
                    // Both must be non-null, because their Length is read.
                    Subject subject = new Subject
                    {
                        SubjectUID = uuid,
                        FirstName = i_users.Nome.Length + i_users.Cognome.Length > 0 ? i_users.Nome : i_users.Username,
                        LastName = i_users.Cognome,
                        AccessAllowed = true
                    };

                    // the client throws for an unknown uuid: a new user is one the terminal does not list
                    if (!CMI.GetAllUserList().Any(x => x.UserUUID == uuid))
                    {
                        CMI.AddUser(new User { UserUID = uuid, UserInfo = ui, Subject = subject, Faces = new List<Face>(), Cards = new List<Card>() });
                    }
                    else
                    {
                        // The enrolled iris template is read back and copied into the subject that
                        // is sent, so updating names keeps it.
                        Subject current = CMI.GetSubject(uuid);
                        subject.EnrolTemplate = current?.EnrolTemplate;
                        CMI.UpdateUserInfoByUUID(ui);
                        CMI.UpdateSubject(subject);
                    }
                    // Success is recorded before the biometric upload. If SetBiometricData then
                    // throws, the same user also gets SetFailed and the loop stops.
                    Ret.SetSuccess(i_users);

                    if (tsglobal.Iapp.shortcut_PersonalInfo_use)
                    {
                        EReportStatus(DeviceStatusReport.SetUsersBio, i_users.idUser);
                        // Only face and iris entries are passed, so the throw for other types in
                        // SetBiometricData is not reached from here.
                        SetBiometricData(i_users.Bio.Where(b => b.bioType == bioType.CMI_Face || b.bioType == bioType.CMI_Iris).ToList());
                    }
                    EReportStatus(DeviceStatusReport.SetUsersUpdate, i_users.idUser);
                }
                catch (Exception err)
                {
                    Console.WriteLine("[Ex]CMI->Upload: " + err.Message);
                    Ret.SetFailed(i_users);
                    EReportStatus(DeviceStatusReport.Error, err.Message, Ret.CountSuccess);
                    break;
                }
            }

            if (!StopCommand)
            {
                EReportStatus(DeviceStatusReport.Completed, Ret.CountSuccess);
            }
            else
            {
                EReportStatus(DeviceStatusReport.Canceling, Ret.CountSuccess);
            }
            return Ret;
        }

        /// <summary>
        /// Unlike SetUsers, a failed delete does not stop the loop. Each user is marked and
        /// reported, and only StopCommand ends the loop early.
        /// </summary>
        public dev_userCmd_result DelUsers(List<CTS_User> users, ref bool StopCommand)
        {
            EReportStatus(DeviceStatusReport.DelUsersStart, users.Count);
            dev_userCmd_result Ret = new dev_userCmd_result(Edevice_command.DelUsers, users);
            foreach (var i_users in users)
            {
                if (StopCommand)
                {
                    break;
                }
                EReportStatus(DeviceStatusReport.DelUsersStep, i_users.idUser);
                try
                {
                    CMI.DeleteUser(i_users.idUser.ToString());
                    Ret.SetSuccess(i_users);
                }
                catch (Exception err)
                {
                    Console.WriteLine("[Ex]CMI->Delete: " + err.Message);
                    Ret.SetFailed(i_users);
                }
                EReportStatus(DeviceStatusReport.DelUsersUpdate, i_users.idUser);
            }
            EReportStatus(StopCommand ? DeviceStatusReport.Canceling : DeviceStatusReport.Completed, Ret.CountSuccess);
            return Ret;
        }

        /// <summary>
        /// Calls the per-user overload for each UUID giving a positive number. A client exception
        /// is not caught and ends the whole read.
        /// </summary>
        public List<bioInfo> GetBiometricData()
        {
            List<bioInfo> _r = new List<bioInfo>();
            foreach (UserSimple u in CMI.GetAllUserList() ?? new List<UserSimple>())
            {
                int id = (u.UserUUID ?? "").ToInt();
                if (id > 0)
                {
                    _r.AddRange(GetBiometricData(id));
                }
            }
            return _r;
        }

        /// <summary>
        /// Returns at most three entries: one face entry holding all faces, plus one iris entry per
        /// eye that has a template. Two faces give sData1 "A|F1|I1:B|F2|I2:", which
        /// SetBiometricData splits on ':' and '|'. A missing feature or image becomes an empty hex
        /// part.
        /// </summary>
        public List<bioInfo> GetBiometricData(int idUser)
        {
            string uuid = idUser.ToString();
            List<bioInfo> _d = new List<bioInfo>();

            List<Face> faces = CMI.GetFaces(uuid) ?? new List<Face>();
            if (faces.Count > 0)
            {
                bioInfo F = new bioInfo { idUser = idUser, bioType = bioType.CMI_Face, bioIndex = 0 };
                foreach (Face face in faces)
                {
                    F.sData1 += devices_shared.EncodeCMIString(face) + "|" + Hex(face.EnrolFaceFeature?.FaceFeature) + "|"
                        + Hex(CMI.LoadFileFromDevice(devices_shared.CMIConvertCLientEnumToImageEnum(face.SubId), uuid)) + ":";
                }
                _d.Add(F);
            }

            // Both irises come from the subject's single template. A null subject or template
            // gives no iris entries.
            EnrolTemplate t = CMI.GetSubject(uuid)?.EnrolTemplate;
            if (t != null && t.LeftEyeTemplate != null)
            {
                _d.Add(new bioInfo
                {
                    idUser = idUser, bioType = bioType.CMI_Iris, bioIndex = (int)CMIEye.Left,
                    sData1 = Hex(t.LeftEyeTemplate), sData2 = Hex(CMI.LoadFileFromDevice(AlraTo.Client.Enums.UploadFile.LeftIris, uuid))
                });
            }
            if (t != null && t.RightEyeTemplate != null)
            {
                _d.Add(new bioInfo
                {
                    idUser = idUser, bioType = bioType.CMI_Iris, bioIndex = (int)CMIEye.Right,
                    sData1 = Hex(t.RightEyeTemplate), sData2 = Hex(CMI.LoadFileFromDevice(AlraTo.Client.Enums.UploadFile.RightIris, uuid))
                });
            }
            return _d;
        }

        /// <summary>Irises go into the subject's template, faces are added one by one; other types throw.</summary>
        public void SetBiometricData(bioInfo BioData)
        {
            string uuid = BioData.idUser.ToString();
            switch (BioData.bioType)
            {
                case bioType.CMI_Iris:
                    // Iris needs the subject to exist already, so the user must be added first.
                    // Only the side chosen by bioIndex is replaced, so the other eye in the
                    // template is kept. Any bioIndex other than Left writes the right eye.
                    Subject s = CMI.GetSubject(uuid);
                    if (s == null)
                    {
                        throw new Exception("CMI_DEVICE> user " + uuid + " not on the device");
                    }
                    EnrolTemplate t = s.EnrolTemplate ?? new EnrolTemplate((byte[])null, (byte[])null);
                    if (BioData.bioIndex == (int)CMIEye.Left)
                        t.LeftEyeTemplate = FromHex(BioData.sData1);
                    else
                        t.RightEyeTemplate = FromHex(BioData.sData1);
                    s.EnrolTemplate = t;
                    CMI.UpdateSubject(s);
                    // The eye image is optional; an empty sData2 updates only the template.
                    if (!string.IsNullOrEmpty(BioData.sData2))
                    {
                        CMI.SaveFileToDevice(BioData.bioIndex == (int)CMIEye.Left ? AlraTo.Client.Enums.UploadFile.LeftIris : AlraTo.Client.Enums.UploadFile.RightIris,
                            FromHex(BioData.sData2), uuid);
                    }
                    break;
                case bioType.CMI_Face:
                    // Each ':'-separated entry becomes one face, and empty entries from a trailing
                    // ':' are dropped. part[0] must hold at least nine ';'-separated fields in the
                    // order read below, or the indexing throws. The float fields parse with the
                    // current culture.
                    foreach (string entry in (BioData.sData1 ?? "").Split(new[] { ':' }, StringSplitOptions.RemoveEmptyEntries))
                    {
                        string[] part = entry.Split('|');
                        string[] f = part[0].Split(';');
                        Face face = new Face
                        {
                            UserID = uuid,
                            SubId = f[0].ToInt(),
                            FaceEyeWidth = f[1].ToInt(),
                            FaceFeatureSize = f[2].ToInt(),
                            FaceFrontalScore = float.Parse(f[3], System.Globalization.CultureInfo.CurrentCulture),
                            FaceLEDState = f[4].ToInt(),
                            FaceLeftEyeX = f[5].ToInt(),
                            FaceRightEyeX = f[6].ToInt(),
                            FaceRoll = float.Parse(f[7], System.Globalization.CultureInfo.CurrentCulture),
                            FaceScore = float.Parse(f[8], System.Globalization.CultureInfo.CurrentCulture),
                            EnrolFaceFeature = new EnrolFaceFeature(FromHex(part.Length > 1 ? part[1] : ""))
                        };
                        // AddFace is called for each entry, and no existing face is removed here.
                        CMI.AddFace(face);
                        // The image is saved only when a third part is present and non-empty. Its
                        // file slot comes from the face's SubId.
                        if (part.Length > 2 && part[2].Length > 0)
                        {
                            CMI.SaveFileToDevice(devices_shared.CMIConvertCLientEnumToImageEnum(face.SubId), FromHex(part[2]), uuid);
                        }
                    }
                    break;
                default:
                    throw new Exception("CMI_DEVICE>BioType is not supported " + BioData.bioType.ToString());
            }
        }

        /// <summary>
        /// Stops at the first entry that throws; entries before it stay written.
        /// </summary>
        public void SetBiometricData(List<bioInfo> BioDataList)
        {
            foreach (var b in BioDataList)
            {
                SetBiometricData(b);
            }
        }

        #endregion
    }
}
