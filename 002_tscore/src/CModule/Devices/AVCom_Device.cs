/*
 * Drives these terminals through one SDK session shared by all instances: a request is an SDK call
 * that returns 1 when it was sent, and its answer is then polled from CChex_Update by WaitFor.
 * Answers are matched on the connection index and message type. Connect must run first, since it
 * starts the shared session and obtains devIdx, which every later call passes to the SDK. Lists
 * such as records and persons arrive as one message per item followed by an end message, which
 * RequestList collects. The results are turned into TS_Record, CTS_User and bioInfo objects, and
 * progress is reported through EReportStatus.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Diagnostics;
using System.Linq;
using System.Windows.Forms;
using tscore;
using ToolKit;

namespace CModule.Devices
{
    /// <summary>
    /// Driver of the M4-XP/M6-XP terminals (devList_AVCom) over the AVCom SDK. The SDK answers every
    /// request with messages pumped through CChex_Update; one SDK session (CChex_Start) serves every
    /// terminal, each connection having its own device index. Fingerprints travel as
    /// bioType.AVCOM_FP: bioIndex the finger (1 or 2), sData1 the template as hex, nData1 its length.
    /// </summary>
    public class AVCom_Device : TS_Device, IA_Device, IAreaTreeObject
    {
        #region [props]

        /// <summary>
        /// SDK session handle, static so all terminals share it. A value of zero or less means it
        /// is not started yet. Disconnect leaves it set, so later connections reuse the same
        /// session.
        /// </summary>
        private static int avcom_handle = 0;

        /// <summary>
        /// Connection index returned by CChex_ClientConnect. Values above 0 mean connected, and -1
        /// means not connected. WaitFor keeps only messages carrying this index.
        /// </summary>
        private int devIdx = -1;

        /// <summary>Milliseconds an answer of the terminal is waited for.</summary>
        public int AnswerTimeout = 5000;

        #endregion

        #region [ctor]

        public AVCom_Device() { }

        public AVCom_Device(DataRow dr)
            : base(dr)
        {
        }

        #endregion

        #region [SDK messages]

        /// <summary>
        /// Pumps the SDK until this terminal answers with one of the types; result tells whether the
        /// terminal reported success. Messages of other terminals are dropped.
        /// </summary>
        private Struct_AVComSocketResult WaitFor(out object data, params AVCom.MsgType[] types)
        {
            data = null;
            // The timeout covers the whole wait, not each message, so a steady stream of other
            // terminals' messages still ends the loop after AnswerTimeout ms.
            Stopwatch sw = Stopwatch.StartNew();
            while (sw.ElapsedMilliseconds < AnswerTimeout)
            {
                AVCom.Message m;
                // A return of 1 means a message was taken from the SDK queue. Any other value is
                // treated as an empty queue.
                if (AVCom.CChex_Update(avcom_handle, out m) == 1)
                {
                    // Messages that do not match are consumed here and not kept anywhere.
                    if (m.DevIdx == devIdx && types.Contains(m.Type))
                    {
                        data = m.Data;
                        // result is true only when the terminal's result code is 0. msg carries
                        // the matched type so RequestList can tell an item from the end message.
                        return new Struct_AVComSocketResult { result = m.Result == 0, msg = m.Type };
                    }
                }
                else
                {
                    // Sleeps only when the queue is empty, so queued messages are drained without
                    // delay.
                    System.Threading.Thread.Sleep(10);
                }
            }
            // MsgType.None marks a timeout, which RequestList checks to return null.
            return new Struct_AVComSocketResult { result = false, msg = AVCom.MsgType.None };
        }

        /// <summary>
        /// sent is the return value of the SDK send call, which the caller evaluates before this
        /// runs. Any value other than 1 fails at once, without waiting.
        /// </summary>
        private Struct_AVComSocketResult Request(int sent, out object data, params AVCom.MsgType[] types)
        {
            data = null;
            if (sent != 1)
            {
                return new Struct_AVComSocketResult { result = false, msg = AVCom.MsgType.None };
            }
            return WaitFor(out data, types);
        }

        /// <summary>
        /// Same as the overload above, for callers that only need success or failure.
        /// </summary>
        private Struct_AVComSocketResult Request(int sent, params AVCom.MsgType[] types)
        {
            object data;
            return Request(sent, out data, types);
        }

        /// <summary>All items of a list answer, up to its end message; null when it does not end.</summary>
        private List<T> RequestList<T>(int sent, AVCom.MsgType item, AVCom.MsgType end, Func<bool> cancel = null)
        {
            // A failed send gives null, like a timeout, so callers treat both as "not answered".
            if (sent != 1)
            {
                return null;
            }
            List<T> list = new List<T>();
            while (true)
            {
                object data;
                // Each item gets a fresh AnswerTimeout. The total time of a long list is therefore
                // unbounded, but a gap longer than the timeout ends it.
                Struct_AVComSocketResult r = WaitFor(out data, item, end);
                if (r.msg == AVCom.MsgType.None)
                {
                    // On timeout the items gathered so far are discarded.
                    return null;
                }
                if (r.msg == end)
                {
                    return list;
                }
                // The data is cast to T, so T must match the payload of the item message type.
                list.Add((T)data);
                // Cancellation is checked after each item and returns the partial list, not null.
                if (cancel != null && cancel())
                {
                    return list;
                }
            }
        }

        private AVCom.DevInfo ReadDevInfo()
        {
            object data;
            // Null on failed send, timeout or non-zero result code.
            return Request(AVCom.CChex_GetBasicConfigInfo(avcom_handle, devIdx), out data, AVCom.MsgType.DevInfo).result
                ? (AVCom.DevInfo)data : null;
        }

        #endregion

        #region [public]

        /// <summary>
        /// Connects over LAN only. max_latency is passed to the port check, and ping_device false
        /// skips that check but still validates the address form.
        /// </summary>
        public bool Connect(bool ForceSyncClock = true, bool ping_device = true, int max_latency = 750)
        {
            bool Ret = false;
            try
            {
                EReportStatus(DeviceStatusReport.Connecting, (string)null);
                // The shared session is started only once, by the first terminal that connects.
                if (avcom_handle <= 0)
                {
                    avcom_handle = AVCom.CChex_Start();
                }

                // these terminals talk over the network only
                if (connType == ts_connection_mode.lan && avcom_handle > 0)
                {
                    // Accepts a valid IP, or a DNS name with at least two dots. For example
                    // "a.b.example" passes, while "host.lan" has one dot and is rejected without
                    // any network attempt.
                    bool ping_ok = addr.IsValidIP() || (Uri.CheckHostName(addr) == UriHostNameType.Dns && ToolKit.common.CountCharacter(addr, '.') >= 2);
                    if (ping_ok && ping_device)
                    {
                        try
                        {
                            // An exception from the port check counts as unreachable.
                            ping_ok = CheckNetPort(max_latency);
                        }
                        catch
                        {
                            ping_ok = false;
                        }
                    }
                    if (ping_ok)
                    {
                        devIdx = AVCom.CChex_ClientConnect(avcom_handle, addr, Port);
                        // Only an index above 0 counts as connected.
                        Ret = devIdx > 0;
                    }
                }

                // The clock is synced only after a successful connect. Its result does not change
                // Ret.
                if (Ret && ForceSyncClock)
                {
                    SyncClock();
                }
            }
            catch (Exception ex)
            {
                tsglobal.WriteLog("Ex[AVCom->Connect]:" + ex.Message, true);
                Ret = false;
            }

            if (!Ret)
            {
                System.Console.WriteLine("AVCom->Connect: [" + addr + "] connessione fallita");
                // Any failure goes through Disconnect, which resets devIdx to -1 and raises
                // ConnFailed.
                Disconnect(DeviceStatusReport.ConnFailed);
            }
            else
            {
                EReportStatus(DeviceStatusReport.Connected, (string)null);
            }
            return Ret;
        }

        public void Disconnect(DeviceStatusReport EventToRaise = DeviceStatusReport.Disconnected)
        {
            try
            {
                // The SDK is asked to disconnect only when a connection index is held.
                if (devIdx > 0)
                {
                    AVCom.CChex_ClientDisconnect(avcom_handle, devIdx);
                }
                devIdx = -1;
                // A plain Disconnected request raises no event here. Only other reasons, such as
                // ConnFailed, are reported.
                if (EventToRaise != DeviceStatusReport.Disconnected)
                {
                    EReportStatus(EventToRaise, (string)null);
                }
            }
            catch { }
        }

        public bool IsResourceFree()
        {
            // True when no AVCom terminal holds the flag shared in devices_shared.
            return !devices_shared.occupato_AVCom;
        }

        public void OccupyResource()
        {
            Console.WriteLine("{0}[{1}]: occupato_AVCom = TRUE", devName, devNum);
            // The flag is shared by all AVCom instances, so one terminal occupying it marks the
            // resource busy for all of them.
            devices_shared.occupato_AVCom = true;
        }

        public void FreeResource()
        {
            Console.WriteLine("{0}[{1}]: occupato_AVCom = FALSE", devName, devNum);
            devices_shared.occupato_AVCom = false;
        }

        /// <summary>
        /// Creates info when missing. On a failed read, iRec keeps its previous value and false is
        /// returned.
        /// </summary>
        public bool GetRecordsCount()
        {
            if (info == null)
            {
                info = new TS_Device_info(devType);
            }
            AVCom.DevInfo di = ReadDevInfo();
            if (di != null)
            {
                info.iRec = di.Records;
            }
            return di != null;
        }

        public bool GetInfo()
        {
            // info is replaced up front and set back to null on failure, so callers see either
            // full info or none.
            info = new TS_Device_info(devType);
            AVCom.DevInfo di = null;
            try
            {
                di = ReadDevInfo();
            }
            catch { }
            if (di == null)
            {
                info = null;
                return false;
            }
            info.strVendor = "AV";
            info.strmodello = devType.ToString();
            info.strserial = di.Serial;
            info.strFW = di.Firmware;
            info.iRec = di.Records;
            info.iUsers = di.Persons;
            info.iFP = di.FingerPrints;
            info.StrUtenti = di.Persons.ToString();
            return true;
        }

        public List<TS_Record> GetRecords(string download_id = "", bool isBackground = false)
        {
            List<TS_Record> Ret = new List<TS_Record>();
            int shortcut_smartsync_clearafter = tsglobal.Iapp.shortcut_smartsync_clearafter;
            BGW_controller MyBackgroundWorker = new BGW_controller(tsglobal.bgDownload_AVCom);
            int idwRecords = 0, recs_downloaded = 0;
            try
            {
                if (!isBackground)
                {
                    Cursor.Current = Cursors.WaitCursor;
                }
                System.Console.WriteLine("Scarico da " + devicename_for_log + " in corso...");

                // The result is ignored. If the read fails, idwRecords is whatever iRec already
                // held.
                GetRecordsCount();
                idwRecords = info.iRec;
                EReportStatus(DeviceStatusReport.GetRecordsStart, idwRecords);

                // The download is requested only when the terminal reports records. Otherwise an
                // empty list avoids waiting on a list that may never end.
                List<AVCom.RecordInfo> records = idwRecords > 0
                    ? RequestList<AVCom.RecordInfo>(AVCom.CChex_DownloadAllRecords(avcom_handle, devIdx), AVCom.MsgType.RecordInfo, AVCom.MsgType.RecordEnd)
                    : new List<AVCom.RecordInfo>();
                if (records == null)
                {
                    // Thrown so the catch below reports Error and shows the message when in the
                    // foreground.
                    throw new Exception("AVCom: record download not answered");
                }

                foreach (AVCom.RecordInfo r in records)
                {
                    if (tsglobal.STOP_ALL || MyBackgroundWorker.CancellationPending)
                    {
                        EReportStatus(DeviceStatusReport.Canceling, (string)null);
                        break;
                    }
                    // Progress is reported every fifth record. With 40 records it reports at 0, 5,
                    // …, 35, giving 0%, 12%, …, 87%. idwRecords is above 0 here, since records is
                    // empty otherwise.
                    if (isBackground && (recs_downloaded % 5) == 0)
                    {
                        MyBackgroundWorker.ReportProgress((recs_downloaded * 100) / idwRecords, this);
                    }
                    EReportStatus(DeviceStatusReport.GetRecordsStep, 1);
                    recs_downloaded++;

                    TS_Record rec = new TS_Record();
                    rec.deviceNum = devNum;
                    rec.idUser = r.EmployeeId.ToInt();
                    rec.logCode = r.WorkCode;
                    rec.logTime = r.Time;
                    // Records with an id of 0 or less are counted in recs_downloaded but not
                    // returned. This also blocks the wipe below.
                    if (rec.idUser > 0)
                    {
                        rec.SetDirection((ts_directions)r.RecordType, this);
                        // Verify modes missing from AV_logMode become 0.
                        rec.logMode = devices_shared.AV_logMode.ContainsKey(r.VerifyMode) ? (int)devices_shared.AV_logMode[r.VerifyMode] : 0;
                        Ret.Add(rec);
                    }
                }

                // The wipe happens only in the background, without cancellation, at or above the
                // threshold, and when every reported record was read and kept. With a threshold of
                // 500 and 600 records, all with positive ids, the records are wiped. If one had id
                // 0, Ret.Count is 599, not 600, and nothing is wiped.
                if (isBackground
                    && Ret.Count > 0
                    && !MyBackgroundWorker.CancellationPending
                    && idwRecords >= shortcut_smartsync_clearafter && idwRecords > 0
                    && idwRecords == recs_downloaded
                    && Ret.Count == recs_downloaded)
                {
                    // The log line is written only when the delete succeeded and logging is
                    // enabled.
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
                System.Console.WriteLine("dlRecord_AVCom [" + addr + "] " + devicename_for_log + " eccezione generata: " + ex.Message);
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

            if (isBackground && MyBackgroundWorker.CancellationPending)
            {
                // A background cancellation returns null, so callers can tell it apart from an
                // empty download.
                Ret = null;
            }
            return Ret;
        }

        public bool SyncClock()
        {
            // Uses the PC's local time.
            return SyncClock(DateTime.Now);
        }

        public bool SyncClock(DateTime date_and_time)
        {
            System.Console.WriteLine(devicename_for_log + ": sync clock with time " + date_and_time.ToString("F"));
            // True only when the terminal answers SetTime with result code 0.
            return Request(AVCom.CChex_SetTime(avcom_handle, devIdx, date_and_time), AVCom.MsgType.SetTime).result;
        }

        public bool OpenDoor()
        {
            return Request(AVCom.CChex_OpenDoor(avcom_handle, devIdx), AVCom.MsgType.OpenDoor).result;
        }

        public bool DelRecords()
        {
            // Clears all records on the terminal, with no filter.
            return Request(AVCom.CChex_ClearAllRecords(avcom_handle, devIdx), AVCom.MsgType.DeleteRecords).result;
        }

        public List<CTS_User> GetUsers(ref bool Cancel)
        {
            List<CTS_User> Ret = new List<CTS_User>();
            try
            {
                AVCom.DevInfo di = ReadDevInfo();
                // The start status reports 0 when the device info cannot be read.
                EReportStatus(DeviceStatusReport.GetUsersStart, di == null ? 0 : di.Persons);

                // A ref parameter cannot be captured by a lambda, so Cancel is copied here. The
                // download sees the value it had when the call began.
                bool cancel = Cancel;
                List<AVCom.PersonInfo> persons = RequestList<AVCom.PersonInfo>(AVCom.CChex_ListPersonInfo(avcom_handle, devIdx),
                    AVCom.MsgType.PersonInfo, AVCom.MsgType.PersonEnd, () => cancel);
                if (persons == null)
                {
                    throw new Exception("AVCom: person list not answered");
                }
                foreach (AVCom.PersonInfo p in persons)
                {
                    EReportStatus(DeviceStatusReport.GetUsersStep);
                    // Persons with an id of 0 or less are skipped.
                    if (p.EmployeeId.ToInt() > 0)
                    {
                        Ret.Add(new CTS_User()
                        {
                            idUser = p.EmployeeId.ToInt(),
                            Username = p.Name,
                            Pwd = p.Password,
                            Card = p.Card == "0" ? "" : p.Card,
                            tzGroup = p.Group,
                            isAdmin = p.Privilege > 0
                        });
                    }
                }

                if (Cancel)
                {
                    EReportStatus(DeviceStatusReport.Canceling, (string)null);
                }
                else
                {
                    EReportStatus(DeviceStatusReport.Completed, (string)null);
                }
            }
            catch (Exception err)
            {
                EReportStatus(DeviceStatusReport.Error, err.Message);
                System.Console.WriteLine("[Ex]AVCom->GetUsers: " + err.Message);
                // On error, any users already converted are dropped and an empty list is returned.
                Ret = new List<CTS_User>();
            }
            return Ret;
        }

        public dev_userCmd_result SetUsers(List<CTS_User> users, ref bool StopCommand)
        {
            EReportStatus(DeviceStatusReport.SetUsersStart, users.Count);
            dev_userCmd_result Ret = new dev_userCmd_result(Edevice_command.SetUsers, users);
            try
            {
                foreach (var i_users in users)
                {
                    // Stopping is checked before each user, so the user in progress always
                    // finishes.
                    if (StopCommand)
                    {
                        break;
                    }
                    EReportStatus(DeviceStatusReport.SetUsersStep, i_users.idUser);

                    AVCom.PersonInfo p = new AVCom.PersonInfo
                    {
                        EmployeeId = i_users.idUser.ToString(),
                        Name = i_users.Username.Length > 64 ? i_users.Username.Substring(0, 64).Trim() : i_users.Username,
                        Password = i_users.Pwd,
                        Card = i_users.GetCard(10),
                        Group = i_users.tzGroup,
                        Privilege = i_users.isAdmin ? 1 : 0
                    };
                    // The first user the terminal rejects ends the loop. Later users are marked
                    // neither success nor failed.
                    if (!Request(AVCom.CChex_ModifyPersonInfo(avcom_handle, devIdx, p), AVCom.MsgType.ModifyPerson).result)
                    {
                        Ret.SetFailed(i_users);
                        break;
                    }
                    Ret.SetSuccess(i_users);

                    // Fingerprints are sent only when personal info is enabled and the terminal is
                    // biometric, and only AVCOM_FP or AV_FP entries are sent. Invalid hex makes
                    // Convert.ToByte throw, which ends the loop through the catch below.
                    if (tsglobal.Iapp.shortcut_PersonalInfo_use && isBiometric)
                    {
                        EReportStatus(DeviceStatusReport.SetUsersBio, i_users.idUser);
                        SetBiometricData(i_users.Bio.Where(b => b.bioType == bioType.AVCOM_FP || b.bioType == bioType.AV_FP).ToList());
                    }
                    EReportStatus(DeviceStatusReport.SetUsersUpdate, i_users.idUser);
                }

                if (!StopCommand)
                {
                    EReportStatus(DeviceStatusReport.Completed, Ret.CountSuccess);
                }
                else
                {
                    EReportStatus(DeviceStatusReport.Canceling, Ret.CountSuccess);
                }
            }
            catch (Exception err)
            {
                Console.WriteLine("[Ex]AVCom->Upload: " + err.Message);
                EReportStatus(DeviceStatusReport.Error, err.Message, Ret.CountSuccess);
            }
            return Ret;
        }

        /// <summary>
        /// Unlike SetUsers, a failed delete is marked and the loop moves on to the next user.
        /// </summary>
        public dev_userCmd_result DelUsers(List<CTS_User> users, ref bool StopCommand)
        {
            EReportStatus(DeviceStatusReport.DelUsersStart, users.Count);
            dev_userCmd_result Ret = new dev_userCmd_result(Edevice_command.DelUsers, users);
            try
            {
                foreach (var i_users in users)
                {
                    if (StopCommand)
                    {
                        break;
                    }
                    EReportStatus(DeviceStatusReport.DelUsersStep, i_users.idUser);
                    if (Request(AVCom.CChex_DeletePersonInfo(avcom_handle, devIdx, i_users.idUser.ToString()), AVCom.MsgType.DeletePerson).result)
                    {
                        Ret.SetSuccess(i_users);
                    }
                    else
                    {
                        Ret.SetFailed(i_users);
                    }
                    EReportStatus(DeviceStatusReport.DelUsersUpdate, i_users.idUser);
                }

                if (!StopCommand)
                {
                    EReportStatus(DeviceStatusReport.Completed, Ret.CountSuccess);
                }
                else
                {
                    EReportStatus(DeviceStatusReport.Canceling, Ret.CountSuccess);
                }
            }
            catch (Exception err)
            {
                Console.WriteLine("[Ex]AVCom->Delete: " + err.Message);
                EReportStatus(DeviceStatusReport.Error, err.Message, Ret.CountSuccess);
            }
            return Ret;
        }

        public List<bioInfo> GetBiometricData()
        {
            bool cancel = false;
            List<bioInfo> _r = new List<bioInfo>();
            // GetUsers raises its own status events. If it fails, its empty list gives an empty
            // result.
            foreach (CTS_User u in GetUsers(ref cancel))
            {
                _r.AddRange(GetBiometricData(u.idUser));
            }
            return _r;
        }

        /// <summary>The fingers the terminal holds for the user; missing ones are left out.</summary>
        public List<bioInfo> GetBiometricData(int idUser)
        {
            List<bioInfo> _d = new List<bioInfo>();
            // Returns an empty list when the terminal does not list AVCOM_FP as supported.
            if (!SupportedBioTypes.Contains(bioType.AVCOM_FP))
            {
                return _d;
            }
            // Fingers 1 and 2 are fetched one request each.
            for (int ifp = 1; ifp <= 2; ifp++)
            {
                object data;
                // A finger that fails or times out is skipped. Each missing finger can cost up to
                // AnswerTimeout.
                if (Request(AVCom.CChex_DownloadFingerPrint(avcom_handle, devIdx, idUser.ToString(), ifp), out data, AVCom.MsgType.FingerPrint).result)
                {
                    byte[] fp = ((AVCom.FingerPrint)data).Data;
                    _d.Add(new bioInfo
                    {
                        idUser = idUser,
                        bioType = bioType.AVCOM_FP,
                        bioIndex = ifp,
                        nData1 = fp.Length,
                        sData1 = string.Concat(fp.Select(x => x.ToString("X2")))
                    });
                }
            }
            return _d;
        }

        /// <summary>AVCOM_FP and AV_FP templates (both formats are accepted); other types throw.</summary>
        public void SetBiometricData(bioInfo BioData)
        {
            if (BioData.bioType != bioType.AVCOM_FP && BioData.bioType != bioType.AV_FP)
            {
                throw new Exception("AVCOM_DEVICE>BioType is not supported " + BioData.bioType.ToString());
            }
            // A null template uploads an empty byte array.
            string hex = BioData.sData1 ?? "";
            // An odd trailing character is ignored: "ABC" becomes one byte, 0xAB.
            byte[] data = new byte[hex.Length / 2];
            for (int i = 0; i < data.Length; i++)
            {
                data[i] = Convert.ToByte(hex.Substring(i * 2, 2), 16);
            }
            // The upload's result is not checked, so a rejected template goes unreported.
            Request(AVCom.CChex_UploadFingerPrint(avcom_handle, devIdx, BioData.idUser.ToString(), BioData.bioIndex, data), AVCom.MsgType.UploadFingerPrint);
        }

        public void SetBiometricData(List<bioInfo> BioDataList)
        {
            // Stops at the first entry that throws. The entries before it are already uploaded.
            foreach (var b in BioDataList)
            {
                SetBiometricData(b);
            }
        }

        #endregion
    }
}
