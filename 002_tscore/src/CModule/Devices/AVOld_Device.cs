/*
 * Drives AV time and attendance terminals through an SDK binding chosen per model when the device
 * is built from a DataRow: the old models use one binding, busy flag and background worker, the
 * others a second set. Connect registers the terminal under its serial number over LAN, USB or a
 * serial port, then can set its clock; Disconnect unregisters it. Clockings and persons are read
 * the same way: open a batched read, call a progress function that hands back an unmanaged array,
 * copy each struct out with RtlMoveMemory, then free the array before the next batch. Status
 * events go out through EReportStatus at start, per step, and on completion, cancellation or
 * error. Fingerprint templates move between the terminal and bioInfo as hex text.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;
using System.Windows.Forms;
using tscore;
using ToolKit;

namespace CModule.Devices
{
    /// <summary>
    /// Driver of every AV model (devList_AV) over the AV SDK binding IAVInterop: the old models
    /// (devList_AV_old) go through devices_shared.AV_old, the others through devices_shared.AV_New.
    /// The SDK addresses a terminal by its serial number (Sno), the one the AV forms pass too.
    /// Fingerprints travel as bioType.AV_FP: bioIndex the finger (1 or 2), sData1 the template as
    /// hex, nData1 its length in bytes.
    /// </summary>
    public class AVOld_Device : TS_Device, IA_Device, IAreaTreeObject
    {
        #region [props]

        /// <summary>The SDK binding of this model, read by the AV settings forms.</summary>
        public IAVInterop AV = null;

        /// <summary>
        /// Serial converted with ToInt. The SDK calls that address a terminal all pass this value,
        /// so it must match the number Connect registered.
        /// </summary>
        private int Sno
        {
            get { return Serial.ToInt(); }
        }

        /// <summary>
        /// Worked out from devType on every access, so the binding in AV, the busy flag, the name
        /// length and the person struct all rest on the same test.
        /// </summary>
        private bool isOldModel
        {
            get { return devices_shared.devList_AV_old.Contains(devType); }
        }

        /// <summary>Name bytes the terminal keeps: the old models 12, the others 64.</summary>
        private int MaxNameLen
        {
            // SetUsers resizes the UTF-8 name to exactly this many bytes: shorter names are
            // zero-filled and longer ones are cut. For example "Rossi" (5 bytes) becomes a 12-byte
            // buffer on an old model.
            get { return isOldModel ? 12 : 64; }
        }

        #endregion

        #region [ctor]

        /// <summary>
        /// Leaves AV null, so the members that call the SDK need an instance built from a DataRow.
        /// </summary>
        public AVOld_Device() { }

        /// <summary>
        /// The cast lets the conditional choose between the two shared bindings as a single
        /// IAVInterop type.
        /// </summary>
        public AVOld_Device(DataRow dr)
            : base(dr)
        {
            AV = isOldModel ? (IAVInterop)devices_shared.AV_old : devices_shared.AV_New;
        }

        #endregion

        #region [public]

        /// <summary>
        /// Returns true only when the SDK registration returns 1; a connType with no case here
        /// leaves it false. On failure it calls Disconnect with ConnFailed, which unregisters and
        /// raises that status. On success it raises Connected after the optional clock sync.
        /// </summary>
        public bool Connect(bool ForceSyncClock = true, bool ping_device = true, int max_latency = 750)
        {
            bool Ret = false;
            try
            {
                EReportStatus(DeviceStatusReport.Connecting, (string)null);

                switch (connType)
                {
                    case ts_connection_mode.lan:
                        // The address must parse as an IP, or be a DNS name with at least two
                        // dots. For example "dev.plant.local" passes but "terminal" does not, and
                        // a rejected address never reaches the SDK.
                        bool ping_ok = addr.IsValidIP() || (Uri.CheckHostName(addr) == UriHostNameType.Dns && ToolKit.common.CountCharacter(addr, '.') >= 2);
                        if (ping_ok && ping_device)
                        {
                            try
                            {
                                // If CheckNetPort throws, the port counts as unreachable instead
                                // of aborting Connect.
                                ping_ok = CheckNetPort(max_latency);
                            }
                            catch
                            {
                                ping_ok = false;
                            }
                        }
                        if (ping_ok)
                        {
                            Ret = AV.CKT_RegisterNetWithPort(Sno, Port, addr) == 1;
                        }
                        break;
                    case ts_connection_mode.usb_cable:
                        Ret = AV.CKT_RegisterUSB(Sno, 0) == 1;
                        break;
                    case ts_connection_mode.rs232:
                    case ts_connection_mode.rs485:
                        // Both serial modes register the same way, through COM_port.
                        Ret = AV.CKT_RegisterSno(Sno, COM_port) == 1;
                        break;
                }

                // SyncClock's result is not checked, so a failed clock set still lets Connect
                // return true.
                if (Ret && ForceSyncClock)
                {
                    SyncClock();
                }
            }
            catch (Exception ex)
            {
                tsglobal.WriteLog("Ex[AV->Connect]:" + ex.Message, true);
                Ret = false;
            }

            // Also reached after an exception, because the catch sets Ret to false.
            if (!Ret)
            {
                System.Console.WriteLine("AV->Connect: [" + addr + "] connessione fallita");
                Disconnect(DeviceStatusReport.ConnFailed);
            }
            else
            {
                EReportStatus(DeviceStatusReport.Connected, (string)null);
            }

            return Ret;
        }

        /// <summary>
        /// Unregisters the serial number whatever the connection mode. With the default
        /// Disconnected no event is raised; only another status, such as ConnFailed from Connect,
        /// is reported. Exceptions are swallowed, so Connect's failure path cannot throw from here.
        /// </summary>
        public void Disconnect(DeviceStatusReport EventToRaise = DeviceStatusReport.Disconnected)
        {
            try
            {
                AV.CKT_UnregisterSnoNet(Sno);
                if (EventToRaise != DeviceStatusReport.Disconnected)
                {
                    EReportStatus(EventToRaise, (string)null);
                }
            }
            catch { }
        }

        /// <summary>
        /// The busy flag is one per model group, not per device, so any AV terminal that holds it
        /// makes the others of its group report busy.
        /// </summary>
        public bool IsResourceFree()
        {
            return isOldModel ? !devices_shared.occupato_AV_old : !devices_shared.occupato_AV;
        }

        public void OccupyResource()
        {
            Console.WriteLine("{0}[{1}]: occupato_AV = TRUE", devName, devNum);
            if (isOldModel)
                devices_shared.occupato_AV_old = true;
            else
                devices_shared.occupato_AV = true;
        }

        public void FreeResource()
        {
            Console.WriteLine("{0}[{1}]: occupato_AV = FALSE", devName, devNum);
            if (isOldModel)
                devices_shared.occupato_AV_old = false;
            else
                devices_shared.occupato_AV = false;
        }

        /// <summary>
        /// Updates only iRec, creating info if it is missing; the person and fingerprint counts are
        /// dropped. If the call fails, info keeps its earlier iRec.
        /// </summary>
        public bool GetRecordsCount()
        {
            if (info == null)
            {
                info = new TS_Device_info(devType);
            }
            int persons = 0, fps = 0, records = 0;
            bool ok = AV.CKT_GetCounts(Sno, ref persons, ref fps, ref records) == 1;
            if (ok)
            {
                info.iRec = records;
            }
            return ok;
        }

        /// <summary>
        /// Rebuilds info from scratch. A failed count call or any exception leaves info null and
        /// returns false. If only the firmware or serial call fails, that field stays unset and the
        /// method still succeeds.
        /// </summary>
        public bool GetInfo()
        {
            bool isErr = false;
            try
            {
                info = new TS_Device_info(devType);
                int persons = 0, fps = 0, records = 0;
                if (AV.CKT_GetCounts(Sno, ref persons, ref fps, ref records) != 1)
                {
                    isErr = true;
                    // The finally block still runs after this return and sets info to null.
                    return false;
                }
                info.iRec = records;
                info.iUsers = persons;
                info.iFP = fps;

                DEVICEINFO di = new DEVICEINFO();
                if (AV.CKT_GetDeviceInfo(Sno, ref di) == 1)
                {
                    // For example MajorVersion 3 and MinorVersion 12 give "3.12".
                    info.strFW = string.Format("{0}.{1}", di.MajorVersion, di.MinorVersion);
                }
                byte[] code = new byte[16];
                if (AV.CKT_GetDeviceCode(Sno, code) == 1)
                {
                    // The code arrives as up to 16 ASCII bytes with zero padding, and the trailing
                    // NULs are trimmed.
                    info.strserial = Encoding.ASCII.GetString(code).TrimEnd('\0');
                }
                info.strVendor = "AV";
                info.strmodello = devType.ToString();
            }
            catch
            {
                isErr = true;
            }
            finally
            {
                if (isErr)
                {
                    info = null;
                }
                else
                {
                    // Runs only on success, because on error info is null.
                    info.StrUtenti = info.iUsers.ToString();
                }
            }
            return !isErr;
        }

        /// <summary>
        /// Returns the clockings of users above 0 as TS_Record. A cancelled background download
        /// returns null. An error returns whatever was read before it.
        /// </summary>
        public List<TS_Record> GetRecords(string download_id = "", bool isBackground = false)
        {
            List<TS_Record> Ret = new List<TS_Record>();
            int shortcut_smartsync_clearafter = tsglobal.Iapp.shortcut_smartsync_clearafter;
            // The worker is picked by model group, the same split as the busy flags. Its
            // CancellationPending, along with tsglobal.STOP_ALL, is what stops the loop.
            BGW_controller MyBackgroundWorker = new BGW_controller(isOldModel ? tsglobal.bgDownload_AV_old : tsglobal.bgDownload_AV);
            bool err_generated = false;
            int idwRecords = 0, recs_downloaded = 0;
            try
            {
                // Only foreground downloads show the wait cursor; it is restored on both the
                // normal and the exception path.
                if (!isBackground)
                {
                    Cursor.Current = Cursors.WaitCursor;
                }

                System.Console.WriteLine("Scarico da " + devicename_for_log + " in corso...");

                int persons = 0, fps = 0;
                // The return value is not checked. On failure idwRecords stays 0, so nothing is
                // read and the SmartSync clear is skipped.
                AV.CKT_GetCounts(Sno, ref persons, ref fps, ref idwRecords);
                if (info == null)
                {
                    info = new TS_Device_info(devType);
                }
                info.iRec = idwRecords;
                EReportStatus(DeviceStatusReport.GetRecordsStart, idwRecords);

                int longRun = 0;
                // A zero count skips the batched read entirely, which also keeps the progress
                // division below away from zero.
                if (idwRecords > 0 && AV.CKT_GetClockingRecordEx(Sno, ref longRun) == 1)
                {
                    CLOCKINGRECORD clocking = new CLOCKINGRECORD();
                    int size = Marshal.SizeOf(clocking);
                    bool stop = false;
                    int ret;
                    do
                    {
                        int recCount = 0, retCount = 0, pClockings = 0;
                        // 0 is an error, 1 the last batch, 2 a batch with more to come.
                        ret = AV.CKT_GetClockingRecordProgress(longRun, ref recCount, ref retCount, ref pClockings);
                        if (ret == 0)
                        {
                            break;
                        }

                        // ptemp walks the unmanaged array one CLOCKINGRECORD at a time, while
                        // pClockings keeps the start of the array for CKT_FreeMemory.
                        int ptemp = pClockings;
                        for (int i = 0; i < retCount; i++)
                        {
                            // Checked before each record. Setting stop breaks this batch, still
                            // frees its memory below, and then ends the do loop.
                            if (tsglobal.STOP_ALL || MyBackgroundWorker.CancellationPending)
                            {
                                EReportStatus(DeviceStatusReport.Canceling, (string)null);
                                stop = true;
                                break;
                            }
                            try
                            {
                                AV.RtlMoveMemory(ref clocking, ptemp, size);
                                ptemp += size;

                                // Progress goes out every fifth record, counted before the
                                // increment. For example, 40 records done out of 200 reports 20
                                // percent.
                                if (isBackground && (recs_downloaded % 5) == 0)
                                {
                                    MyBackgroundWorker.ReportProgress((recs_downloaded * 100) / idwRecords, this);
                                }
                                EReportStatus(DeviceStatusReport.GetRecordsStep, 1);

                                TS_Record rec = new TS_Record();
                                rec.deviceNum = devNum;
                                rec.idUser = clocking.PersonID;
                                rec.logCode = clocking.WorkTyte;
                                // The time arrives as ASCII bytes. Text not in the exact
                                // yyyy-MM-dd HH:mm:ss form throws into the catch, so that record
                                // is skipped but still counted.
                                rec.logTime = DateTime.ParseExact(Encoding.ASCII.GetString(clocking.Time).TrimEnd('\0'), "yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture);
                                // Users 0 or below are read and counted but never returned, as on ZK.
                                if (rec.idUser > 0)
                                {
                                    // Stat is cast straight to ts_directions. BackupCode is looked
                                    // up in AV_logMode, and an unknown code gives logMode 0.
                                    rec.SetDirection((ts_directions)clocking.Stat, this);
                                    rec.logMode = devices_shared.AV_logMode.ContainsKey(clocking.BackupCode)
                                        ? (int)devices_shared.AV_logMode[clocking.BackupCode] : 0;
                                    Ret.Add(rec);
                                }
                            }
                            catch
                            {
                                if (tsglobal.Iapp.Debug_Verbose)
                                {
                                    tsglobal.WriteLog("[!]dlRecord_AV: record " + clocking.ID + " of user " + clocking.PersonID + " not readable", true);
                                }
                            }
                            finally
                            {
                                // Counted in finally, so unreadable and filtered records still
                                // count toward the SmartSync comparison with idwRecords.
                                recs_downloaded++;
                            }
                        }
                        if (pClockings != 0)
                        {
                            AV.CKT_FreeMemory(pClockings);
                        }
                    } while (ret == 2 && !stop);
                }

                // SmartSync: the terminal memory is emptied in one go, only when everything was read
                // and the count has reached the threshold.
                if (isBackground
                    && Ret.Count > 0
                    && !MyBackgroundWorker.CancellationPending
                    && idwRecords >= shortcut_smartsync_clearafter && idwRecords > 0
                    && idwRecords == recs_downloaded
                    && Ret.Count == recs_downloaded)
                {
                    // Because Ret.Count must equal recs_downloaded, a single unreadable record or
                    // one of user 0 blocks the clear. For example, with a threshold of 500 and 600
                    // valid records the memory is cleared, but 600 read with one of them for user
                    // 0 leaves it untouched.
                    if (AV.CKT_ClearClockingRecord(Sno, 0, 0) == 1 && tsglobal.Iapp.shortcut_smartsync_logger)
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
                err_generated = true;
                System.Console.WriteLine("dlRecord_AV [" + addr + "] " + devicename_for_log + " eccezione generata: " + ex.Message);
                // Only foreground downloads show a message box; background ones report the error
                // only through EReportStatus.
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
            Console.WriteLine("dlRecord_AV: finito" + (err_generated ? " con errori" : ""));

            // Callers must tell null (cancelled in the background) apart from a list, which may be
            // empty or partial.
            if (isBackground && MyBackgroundWorker.CancellationPending)
            {
                Ret = null;
            }
            return Ret;
        }

        public bool SyncClock()
        {
            // Uses the local time of the machine running this code.
            return SyncClock(DateTime.Now);
        }

        public bool SyncClock(DateTime date_and_time)
        {
            System.Console.WriteLine(devicename_for_log + ": sync clock with time " + date_and_time.ToString("F"));
            // The year is narrowed to ushort and the other parts to byte; every DateTime component
            // fits these types.
            DATETIMEINFO dt = new DATETIMEINFO
            {
                Year_Renamed = (ushort)date_and_time.Year,
                Month_Renamed = (byte)date_and_time.Month,
                Day_Renamed = (byte)date_and_time.Day,
                Hour_Renamed = (byte)date_and_time.Hour,
                Minute_Renamed = (byte)date_and_time.Minute,
                Second_Renamed = (byte)date_and_time.Second
            };
            return AV.CKT_SetDeviceClock(Sno, ref dt) == 1;
        }

        public bool OpenDoor()
        {
            // True only when the SDK returns 1.
            return AV.CKT_ForceOpenLock(Sno) == 1;
        }

        /// <summary>
        /// A refusal and an exception both return false; the exception is only written to the
        /// console.
        /// </summary>
        public bool DelRecords()
        {
            bool Ret = false;
            try
            {
                // type 0 with count 0 erases every clocking.
                Ret = AV.CKT_ClearClockingRecord(Sno, 0, 0) == 1;
            }
            catch (Exception err)
            {
                System.Console.WriteLine("[Ex]AV->DelRecords: " + err.Message);
            }
            return Ret;
        }

        /// <summary>
        /// The persons of the terminal, read batch by batch (the old models with short names).
        /// </summary>
        private List<CTS_User> ReadPersons(ref bool Cancel)
        {
            List<CTS_User> Ret = new List<CTS_User>();
            int longRun = 0;
            // A refused request throws. GetUsers turns that into an Error status and an empty
            // list, while GetBiometricData lets it reach its caller.
            if (AV.CKT_ListPersonInfoEx(Sno, ref longRun) != 1)
            {
                throw new Exception("AV_DEVICE> person list not available");
            }

            int ret;
            do
            {
                int recCount = 0, retCount = 0, pPersons = 0;
                // The progress call and the struct read below must match: PERSONINFO for the old
                // models and PERSONINFOEX for the others.
                ret = isOldModel
                    ? AV.CKT_ListPersonProgress(longRun, ref recCount, ref retCount, ref pPersons)
                    : AV.CKT_ListPersonProgressLongName(longRun, ref recCount, ref retCount, ref pPersons);
                if (ret == 0)
                {
                    break;
                }
                int ptemp = pPersons;
                // Cancel is checked before each person, and a batch that was cut short still has
                // its memory freed below.
                for (int i = 0; i < retCount && !Cancel; i++)
                {
                    CTS_User u;
                    if (isOldModel)
                    {
                        PERSONINFO p = new PERSONINFO();
                        AV.RtlMoveMemory(ref p, ptemp, Marshal.SizeOf(p));
                        ptemp += Marshal.SizeOf(p);
                        u = ToUser(p.PersonID, p.Name, p.Password, p.CardNo, p.Group, p.Other, p.FPMark);
                    }
                    else
                    {
                        PERSONINFOEX p = new PERSONINFOEX();
                        AV.RtlMoveMemory(ref p, ptemp, Marshal.SizeOf(p));
                        ptemp += Marshal.SizeOf(p);
                        u = ToUser(p.PersonID, p.Name, p.Password, p.CardNo, p.Group, p.Other, p.FPMark);
                    }
                    // Raised for every person read, including those with id 0 or below that are
                    // left out of the result.
                    EReportStatus(DeviceStatusReport.GetUsersStep);
                    if (u.idUser > 0)
                    {
                        Ret.Add(u);
                    }
                }
                if (pPersons != 0)
                {
                    AV.CKT_FreeMemory(pPersons);
                }
            } while (ret == 2 && !Cancel);
            return Ret;
        }

        /// <summary>
        /// Names and passwords are decoded as UTF-8 with the trailing zero padding removed. A card
        /// of 0 or less becomes an empty string, and any positive Other marks an admin. For example
        /// card 0 with Other 1 gives Card "" and isAdmin true.
        /// </summary>
        private static CTS_User ToUser(int id, byte[] name, byte[] pwd, int card, int group, int other, int fpmark)
        {
            return new CTS_User()
            {
                idUser = id,
                Username = name == null ? "" : Encoding.UTF8.GetString(name).TrimEnd('\0'),
                Pwd = pwd == null ? "" : Encoding.UTF8.GetString(pwd).TrimEnd('\0'),
                Card = card > 0 ? card.ToString() : "",
                tzGroup = group,
                isAdmin = other > 0,
                // The enrolled fingers travel in tmp1, as the AV forms read them.
                tmp1 = fpmark.ToString()
            };
        }

        /// <summary>
        /// The count call only supplies the total for GetUsersStart, and its result is not checked.
        /// Cancel is passed by ref, so the caller's flag stops ReadPersons between persons, and a
        /// cancelled read still returns the persons read so far.
        /// </summary>
        public List<CTS_User> GetUsers(ref bool Cancel)
        {
            List<CTS_User> Ret = new List<CTS_User>();
            try
            {
                int persons = 0, fps = 0, records = 0;
                AV.CKT_GetCounts(Sno, ref persons, ref fps, ref records);
                EReportStatus(DeviceStatusReport.GetUsersStart, persons);

                Ret = ReadPersons(ref Cancel);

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
                System.Console.WriteLine("[Ex]AV->GetUsers: " + err.Message);
                Ret = new List<CTS_User>();
            }
            return Ret;
        }

        /// <summary>
        /// Uploads users in list order and returns per-user success or failure in Ret. StopCommand
        /// is checked before each user.
        /// </summary>
        public dev_userCmd_result SetUsers(List<CTS_User> users, ref bool StopCommand)
        {
            EReportStatus(DeviceStatusReport.SetUsersStart, users.Count);

            dev_userCmd_result Ret = new dev_userCmd_result(Edevice_command.SetUsers, users);

            try
            {
                foreach (var i_users in users)
                {
                    if (StopCommand)
                    {
                        break;
                    }

                    EReportStatus(DeviceStatusReport.SetUsersStep, i_users.idUser);

                    // Name and password are sized to the fixed buffers of the person structs:
                    // MaxNameLen bytes for the name and 8 for the password, zero-padded or cut.
                    byte[] name = Encoding.UTF8.GetBytes(i_users.Username);
                    Array.Resize(ref name, MaxNameLen);
                    byte[] pwd = Encoding.UTF8.GetBytes(i_users.Pwd);
                    Array.Resize(ref pwd, 8);
                    int card = i_users.GetCard(10).ToInt();
                    // Written into Other, which ToUser reads back as isAdmin when above 0.
                    int admin = i_users.isAdmin ? 1 : 0;

                    bool result;
                    if (isOldModel)
                    {
                        PERSONINFO p = new PERSONINFO { PersonID = i_users.idUser, Name = name, Password = pwd, CardNo = card, Group = i_users.tzGroup, Other = admin };
                        result = AV.CKT_ModifyPersonInfo(Sno, ref p) == 1;
                    }
                    else
                    {
                        PERSONINFOEX p = new PERSONINFOEX { PersonID = i_users.idUser, Name = name, Password = pwd, CardNo = card, Group = i_users.tzGroup, Other = admin };
                        result = AV.CKT_ModifyPersonInfoLongName(Sno, ref p) == 1;
                    }

                    // As on ZK, a user the terminal refuses stops the whole upload.
                    if (!result)
                    {
                        Ret.SetFailed(i_users);
                        break;
                    }
                    Ret.SetSuccess(i_users);

                    // Templates are pushed only when both the app setting and isBiometric allow
                    // it, and only AV_FP entries. SetBiometricData throws on any other type, so
                    // the filter keeps other types from aborting the upload.
                    if (tsglobal.Iapp.shortcut_PersonalInfo_use && isBiometric)
                    {
                        EReportStatus(DeviceStatusReport.SetUsersBio, i_users.idUser);
                        foreach (var item in i_users.Bio.Where(b => b.bioType == bioType.AV_FP))
                        {
                            SetBiometricData(item);
                        }
                    }

                    EReportStatus(DeviceStatusReport.SetUsersUpdate, i_users.idUser);
                }

                // Both branches carry the success count. A refused user ends the loop but still
                // leads to Completed, so callers must read the failure from Ret.
                if (!StopCommand)
                {
                    EReportStatus(DeviceStatusReport.Completed, Ret.CountSuccess);
                }
                else
                {
                    EReportStatus(DeviceStatusReport.Canceling, Ret.CountSuccess);
                }
                Console.WriteLine("AV->Upload: upload terminated");
            }
            catch (Exception err)
            {
                Console.WriteLine("[Ex]AV->Upload: " + err.Message);
                // Ret keeps the successes recorded before the exception, so the caller still sees
                // which users were uploaded.
                EReportStatus(DeviceStatusReport.Error, err.Message, Ret.CountSuccess);
            }

            return Ret;
        }

        /// <summary>
        /// Unlike SetUsers, a failed deletion is recorded and the loop moves on to the next user.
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
                    // backup 0xFF takes the person with every enrolment.
                    if (AV.CKT_DeletePersonInfo(Sno, i_users.idUser, 0xFF) == 1)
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
                Console.WriteLine("AV->Delete: completed");
            }
            catch (Exception err)
            {
                Console.WriteLine("[Ex]AV->Delete: " + err.Message);
                EReportStatus(DeviceStatusReport.Error, err.Message, Ret.CountSuccess);
            }

            return Ret;
        }

        /// <summary>
        /// Reads the person list first and fetches templates only for users whose fingerprint mark
        /// in tmp1 is above 0. Exceptions from the list read or from an unsupported type reach the
        /// caller.
        /// </summary>
        public List<bioInfo> GetBiometricData()
        {
            bool cancel = false;
            List<bioInfo> _r = new List<bioInfo>();
            foreach (var u in ReadPersons(ref cancel).Where(u => u.tmp1.ToInt() > 0))
            {
                _r.AddRange(GetBiometricData(u.idUser));
            }
            return _r;
        }

        /// <summary>
        /// The templates the terminal holds for the user; missing fingers are left out.
        /// </summary>
        public List<bioInfo> GetBiometricData(int idUser)
        {
            List<bioInfo> _d = new List<bioInfo>();
            // The switch runs over each entry of SupportedBioTypes. Any type other than AV_FP
            // throws, so every listed type needs a case here.
            foreach (var b in SupportedBioTypes)
            {
                switch (b)
                {
                    case bioType.AV_FP:
                        // these terminals keep two fingers a person
                        for (int ifp = 1; ifp <= 2; ifp++)
                        {
                            int pData = 0, len = 0;
                            // A finger the terminal lacks, or a template length of zero or less,
                            // is skipped instead of failing.
                            if (AV.CKT_GetFPTemplate(Sno, idUser, ifp, ref pData, ref len) != 1 || len <= 0)
                            {
                                continue;
                            }
                            byte[] data = new byte[len];
                            // The template is copied into managed memory before the SDK buffer is
                            // freed.
                            AV.RtlMoveMemory(data, pData, len);
                            AV.CKT_FreeMemory(pData);
                            // Each byte becomes two uppercase hex digits, so 0x0A 0xFF gives
                            // "0AFF" and sData1 is twice nData1 characters long.
                            _d.Add(new bioInfo
                            {
                                idUser = idUser,
                                bioType = bioType.AV_FP,
                                bioIndex = ifp,
                                nData1 = len,
                                sData1 = string.Concat(data.Select(x => x.ToString("X2")))
                            });
                        }
                        break;
                    default:
                        throw new Exception("AV_DEVICE> unsupported biometric type within device!");
                }
            }
            return _d;
        }

        /// <summary>
        /// Reverses the hex encoding of GetBiometricData: "0AFF" gives the bytes 0x0A and 0xFF. A
        /// null sData1 sends an empty template, an odd last character is dropped by the integer
        /// division, and a pair that is not hex makes Convert.ToByte throw. The SDK result is not
        /// checked.
        /// </summary>
        public void SetBiometricData(bioInfo BioData)
        {
            if (BioData.bioType != bioType.AV_FP)
            {
                throw new Exception("AV_DEVICE>BioType is not supported " + BioData.bioType.ToString());
            }
            string hex = BioData.sData1 ?? "";
            byte[] data = new byte[hex.Length / 2];
            for (int i = 0; i < data.Length; i++)
            {
                data[i] = Convert.ToByte(hex.Substring(i * 2, 2), 16);
            }
            AV.CKT_PutFPTemplate(Sno, BioData.idUser, BioData.bioIndex, data, data.Length);
        }

        /// <summary>
        /// Stops at the first entry that throws; the entries before it have already been sent.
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
