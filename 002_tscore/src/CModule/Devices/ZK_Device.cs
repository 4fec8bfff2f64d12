/*
 * Drives an attendance terminal through the zkemkeeper CZKEM object. It connects over LAN, USB or
 * serial, reads device info, downloads and optionally wipes the punch log, and reads, writes and
 * deletes users with their fingerprint and face templates. Connect should run first: it sets
 * isTFT, which picks the SSR_ string-ID calls or the older integer-ID calls, and the biometric
 * flags that decide whether templates are uploaded. Bulk operations usually disable the terminal,
 * have the SDK load data into memory, iterate it, and re-enable the terminal; the write paths also
 * call RefreshData once. Status flows out through EReportStatus, and a boolean in devices_shared
 * marks the SDK object as busy between callers.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Diagnostics;
using System.Linq;
using System.Windows.Forms;
using tscore;
using zkemkeeper;
using ToolKit;
using System.Windows.Input;
using System.Net;

namespace CModule.Devices
{
    /// <summary>
    /// Implements the device contracts on top of one CZKEM instance; most SDK calls here pass 1 as
    /// the machine number, while results and progress reach listeners only through EReportStatus.
    /// </summary>
    public class ZK_Device : TS_Device, IA_Device, IAreaTreeObject
    {
        
        #region [static props]

        /// <summary>
        /// Null until the row constructor or the first ZK read copies devices_shared.ZK into it. A
        /// background download replaces it with a fresh CZKEM after an AccessViolationException.
        /// </summary>
        private CZKEM _ZK = null;

        /// <summary>
        /// Set by Connect from the second character of the BiometricType option; SetUsers sends
        /// fingerprint templates only while this is true.
        /// </summary>
        private bool use_fp = false;

        /// <summary>
        /// Set by Connect from the third character of the BiometricType option; SetUsers sends face
        /// templates only while this is true.
        /// </summary>
        private bool use_face = false;

        /// <summary>
        /// Becomes true only after Connect reads a BiometricType string of at least three
        /// characters, and nothing in this class sets it back to false.
        /// </summary>
        private bool biometric_support_checked = false;

        public override bool isBiometric
        {
            get
            {
                // Before any successful probe, the base class decides whether the device counts as
                // biometric.
                if (!biometric_support_checked)
                {
                    return base.isBiometric;
                }
                else
                {
                    // Example: a BiometricType of "010" gives use_fp true and use_face false, so
                    // this returns true.
                    return use_fp || use_face;
                }
            }
        }

        /// <summary>
        /// This is the length SetUsers truncates names to: 23 on TFT models and 19 otherwise.
        /// Because isTFT starts as true, the value is 23 until Connect reports an older model.
        /// </summary>
        private int MaxNameLen
        {
            get
            {
                if (!isTFT)
                {
                    return 19;
                }
                else
                {
                    return 23;
                }
            }
        }

        /// <summary>
        /// Lazily copies devices_shared.ZK when the field is still null, so a device built with the
        /// parameterless constructor gets the object on first use. The setter lets GetRecords swap
        /// in a new instance for this device only.
        /// </summary>
        public CZKEM ZK
        {
            get
            {
                if (_ZK == null)
                {
                    _ZK = devices_shared.ZK;
                }
                return _ZK;
            }
            set
            {
                _ZK = value;
            }
        }

        /// <summary>
        /// Chooses between the SSR_ calls and the older ones in every method here. It defaults to
        /// true and is overwritten by IsTFTMachine on each successful Connect.
        /// </summary>
        public bool isTFT = true;

        #endregion

        #region [ctor]

        /// <summary>
        /// Leaves _ZK null; the ZK getter fills it on first access.
        /// </summary>
        public ZK_Device() { }

        /// <summary>
        /// Beyond the base setup from the row, binds the SDK object from devices_shared at once.
        /// </summary>
        public ZK_Device(System.Data.DataRow dr)
            : base(dr)
        {
            _ZK = devices_shared.ZK;
        }

        #endregion

        #region [public]

        /// <summary>
        /// Returns true only when the SDK connect call succeeds. On a LAN, a host that fails the
        /// name or IP check, or a port probe that fails or throws, means Connect_Net is never
        /// called. After connecting, it reads the model type and biometric support and, by default,
        /// sets the clock. Listeners see Connecting, then either Connected or ConnFailed.
        /// </summary>
        public bool Connect
              (
                  bool ForceSyncClock = true,
                  bool ping_device = true,
                  int max_latency = 4000
              )
        {
            bool Ret = false;
            try
            {
                // Drops any earlier session on the SDK object so each attempt starts from a closed
                // state.
                ZK.Disconnect();
                EReportStatus(DeviceStatusReport.Connecting, (string)null);

                // Set before any Connect_* call below so that the connection attempt uses this
                // device's key.
                ZK.SetCommPassword(devKey.ToInt());

                switch (connType)
                {
                    case ts_connection_mode.lan:
                        bool ping_ok = false;
                        // A host passes if it is a DNS-type name with at least two dots, such as
                        // a.b.c. Anything else, including a one-dot name such as host.lan, must
                        // pass IsValidIP; otherwise ping_ok stays false and no connection is
                        // tried.
                        if (
                            Uri.CheckHostName(addr) == UriHostNameType.Dns &&
                            ToolKit.common.CountCharacter(addr, '.') >= 2
                           )
                        {
                            ping_ok = true;
                        }
                        else
                        {
                            if (addr.IsValidIP())
                            {
                                ping_ok = true;
                            }
                            else
                            {
                                ping_ok = false;
                            }
                        }

                        // CheckNetPort runs only for a host that passed the check and only when
                        // ping_device is true. With ping_device false, the host check alone
                        // decides, and an exception from the probe counts as unreachable.
                        try
                        {
                            if (ping_ok)
                            {
                                if (ping_device)
                                {
                                    ping_ok =
                                        CheckNetPort(max_latency);
                                }
                                else
                                {
                                    ping_ok = true;
                                }
                            }
                        }
                        catch
                        {
                            ping_ok = false;
                        }

                        if (ping_ok)
                        {
                            // When the host was rejected, Ret stays false and control goes
                            // straight to the failure branch after the switch.
                            Ret = ZK.Connect_Net(addr, Port);
                        }
                        break;
                    case ts_connection_mode.usb_cable:
                        Ret = ZK.Connect_USB(1);
                        break;
                    // Both serial modes go through the same Connect_Com call.
                    case ts_connection_mode.rs232:
                    case ts_connection_mode.rs485:
                        Ret = ZK.Connect_Com(0, 0, 0);
                        break;
                }

                if (Ret)
                {
                    // Probed on every successful connect, because every other method branches on
                    // it.
                    isTFT = ZK.IsTFTMachine(1);
                    String BioDataSupport = "";
                    // Only positions 1 and 2 of the returned string are used, for fingerprint and
                    // face. A shorter string leaves biometric_support_checked and both flags as
                    // they were, so isBiometric keeps its earlier answer.
                    ZK.GetSysOption(1, "BiometricType", out BioDataSupport);

                    if (BioDataSupport.Length >= 3)
                    {
                        biometric_support_checked = true;
                        use_fp = (BioDataSupport.Substring(1, 1) == "1");
                        use_face = (BioDataSupport.Substring(2, 1) == "1");
                    }

                    // The result of SyncClock does not affect Ret, so a clock failure still counts
                    // as a successful connect.
                    if (ForceSyncClock)
                    {
                        SyncClock();
                    }
                }
            }
            catch (Exception ex)
            {
                // The exception is logged and turned into a failed connect instead of propagating
                // to the caller.
                tsglobal.WriteLog("Ex[ZK->Connect]:" + ex.Message, true);
                Ret = false;
            }

            if (!Ret)
            {
                System.Console.WriteLine("ZK->Connect: [" + addr + "] connessione fallita");
                // Passing ConnFailed makes Disconnect raise that status, since it reports every
                // event except Disconnected.
                Disconnect(DeviceStatusReport.ConnFailed);
            }
            else
            {
                EReportStatus(DeviceStatusReport.Connected, (string)null);
            }

            return Ret;
        }

        /// <summary>
        /// Closes the SDK session and raises the given status, except the default Disconnected,
        /// which is never reported here. Any exception from the SDK is swallowed, so it can serve
        /// as cleanup after a failed connect.
        /// </summary>
        public void Disconnect
            (DeviceStatusReport EventToRaise = DeviceStatusReport.Disconnected)
        {
            try
            {
                ZK.Disconnect();
                if (EventToRaise != DeviceStatusReport.Disconnected)
                {
                    EReportStatus(EventToRaise, (string)null);
                }
            }
            catch { }
        }

        /// <summary>
        /// The busy flag lives in devices_shared, not on this instance, so every device reading
        /// that flag sees the same value. The three methods pair up as check, take and release;
        /// none of them waits or locks, they only read or write the boolean.
        /// </summary>
        public bool IsResourceFree()
        {
            return (!devices_shared.occupato_ZK);
        }

        public void OccupyResource()
        {
            Console.WriteLine("{0}[{1}]: occupato_ZK = TRUE", devName, devNum);
            devices_shared.occupato_ZK = true;
        }

        public void FreeResource()
        {
            Console.WriteLine("{0}[{1}]: occupato_ZK = FALSE", devName, devNum);
            devices_shared.occupato_ZK = false;
        }

        /// <summary>
        /// Creates info if needed and writes the status-6 count into info.iRec, the same query
        /// GetRecords uses for its estimate. The return value is the SDK call's success flag, not
        /// the count.
        /// </summary>
        public bool GetRecordsCount()
        {
            if (info == null)
            {
                info = new TS_Device_info(devType);
            }
            return ZK.GetDeviceStatus(1, 6, ref info.iRec);
        }

        /// <summary>
        /// Rebuilds info on every call: vendor, product code, serial number, firmware, record
        /// count, and a user count made by walking every user the SDK loaded into memory. Any
        /// exception sets info to null and returns false; on success, vendor and model are trimmed
        /// and StrUtenti holds the user count as text.
        /// </summary>
        public bool GetInfo()
        {
            bool isErr = false;
            try
            {
                info = new TS_Device_info(this.devType);

                // GetVendor takes a ref string, so the default vendor from TS_Device_info goes in
                // and is kept if the call leaves null.
                string vendor = info.strVendor;
                ZK.GetVendor(ref vendor);
                info.strVendor = vendor ?? info.strVendor;
                ZK.GetProductCode(1, out info.strmodello);
                ZK.GetSerialNumber(1, out info.strserial);
                ZK.GetFirmwareVersion(1, ref info.strFW);

                GetRecordsCount();

                try
                {
                    ZK.ReadAllUserID(1);   //read all the user information to the memory
                    ZK.ReadAllTemplate(1); //read all the users' fingerprint templates to the memory
                    // Each successful call yields the next user from the buffer ReadAllUserID
                    // filled, and the loop ends at the first false. Example: with three users
                    // stored, there are three trues, iUsers grows by three, and the fourth call
                    // ends the loop.
                    while (true)
                    {
                        bool _ok = false;
                        // TFT models return the user ID as a string and older ones as an int; only
                        // the success flag matters for counting.
                        if (isTFT)
                        {
                            string _un, _pw, _cc;
                            int pri;
                            bool en;
                            _ok = ZK.SSR_GetAllUserInfo
                                    (
                                        1,
                                        out _un,
                                        out _pw,
                                        out _cc,
                                        out pri,
                                        out en
                                    );
                        }
                        else
                        {
                            int iU = 0;      //user ID  (private pin)
                            int iP = 0;      //privilegies level
                            bool enabled = false;     //enable flag
                            string strUN = ""; //the UserName
                            string strPW = ""; //the AuthePassword
                            _ok = ZK.GetAllUserInfo(1, ref iU, ref strUN, ref strPW, ref iP, ref enabled);
                        }

                        if (_ok)
                        {
                            info.iUsers++;
                        }
                        else
                        {
                            break;
                        }
                    }
                }
                catch //non sono necessari errori specifici
                {
                    // A failure while counting users also discards info in the finally block
                    // below.
                    isErr = true;
                }

            }
            catch //non sono necessari errori specifici
            {
                isErr = true;
            }
            finally
            {
                // Runs on both paths; trimming and StrUtenti are only applied when no exception
                // occurred, since info is null otherwise.
                if (isErr)
                {
                    info = null;
                }
                else
                {
                    info.strVendor = info.strVendor.Trim();
                    info.strmodello = info.strmodello.Trim();
                    info.StrUtenti = info.iUsers.ToString();
                }
            }
            return !isErr;
        }

        /// <summary>
        /// Downloads the whole attendance log into TS_Record objects. Interactive runs show a wait
        /// cursor and disable the terminal while reading; background runs report percentage
        /// progress through the bgDownload_ZK worker and may wipe the log under the SmartSync rule.
        /// It returns an empty list when there is nothing to read, the records gathered so far
        /// after a stop or an error, and null when a background run was cancelled.
        /// </summary>
        public List<TS_Record> GetRecords(String download_id = "", bool isBackground = false)
        {
            // metodo usato dal demone e dalla form di download [simple ver.]
            List<TS_Record> Ret =
                new List<TS_Record>();
            // Read once up front so the wipe decision uses one threshold for the whole run.
            int shortcut_smartsync_clearafter
                = tsglobal.Iapp.shortcut_smartsync_clearafter;
            // Its CancellationPending is checked even in interactive runs, both inside the loop
            // and before Completed is raised.
            BGW_controller MyBackgroundWorker =
                new BGW_controller(tsglobal.bgDownload_ZK);
            try
            {
                int TMachineNumber = 0,
                    idwVerifyMode = 0,
                    idwInOutMode = 0, idwYear = 0, i_continue = 0,
                    idwMonth = 0, idwDay = 0, idwHour = 0, recs_downloaded = 0,
                    idwMinute = 0, idwSecond = 0, idwWorkcode = 0,
                    idwRecords = 0, recs_failed = 0;

                #region bg behavior [init]

                // Only interactive runs disable the terminal; the matching re-enable sits after
                // the catch blocks so it runs on error too.
                if (!isBackground)
                {
                    Cursor.Current = Cursors.WaitCursor;
                    ZK.EnableDevice(1, false);
                }

                System.Console.WriteLine
                    ("Scarico da " + devicename_for_log + " in corso...");

                #endregion

                #region estimated records

                // This count drives the start event, the progress percentage and the SmartSync
                // conditions, and is also stored in info.iRec.
                ZK.GetDeviceStatus(1, 6, ref idwRecords);

                if (info == null)
                {
                    info = new TS_Device_info(devType);
                }
                info.iRec = idwRecords;
                EReportStatus(DeviceStatusReport.GetRecordsStart, idwRecords);

                #endregion

                // ReadGeneralLogData loads the log into SDK memory; the loop then takes one entry
                // per call until the SDK returns false.
                if ((idwRecords > 0) && (ZK.ReadGeneralLogData(1)))
                {
                    // A single TS_Record is reused for every entry and cloned when kept, so any
                    // field not set for an entry still holds the previous entry's value.
                    TS_Record dbg_rec = new TS_Record();
                    dbg_rec.deviceNum = this.devNum;
                    string i_dbg_UserID = "0";
                    int iiUserID = 0;

                    recs_failed = 0;
                    while
                    (
                        (isTFT) ?
                        ZK.SSR_GetGeneralLogData(1,
                                                out i_dbg_UserID,
                                                out idwVerifyMode,
                                                out idwInOutMode,
                                                out idwYear,
                                                out idwMonth,
                                                out idwDay,
                                                out idwHour,
                                                out idwMinute,
                                                out idwSecond,
                                                ref idwWorkcode) :
                        ZK.GetGeneralExtLogData(1,
                                                ref iiUserID,
                                                ref idwVerifyMode,
                                                ref idwInOutMode,
                                                ref idwYear,
                                                ref idwMonth,
                                                ref idwDay,
                                                ref idwHour,
                                                ref idwMinute,
                                                ref idwSecond,
                                                ref idwWorkcode, ref TMachineNumber)
                    )
                    {
                        // Older models return an int ID, which is turned into text so both paths
                        // convert it the same way.
                        if (!isTFT)
                        {
                            i_dbg_UserID = iiUserID.ToString();
                        }

                        try
                        {
                            // If the ID conversion or the DateTime constructor below throws (a
                            // month of 13 would), the entry is counted in recs_failed and skipped.
                            dbg_rec.idUser = (i_dbg_UserID).ToInt();
                            dbg_rec.logCode = idwWorkcode;
                            #region bw behavior [time based]

                            // Checked per entry: a global stop or a worker cancel ends the loop,
                            // and the finally block still counts this entry in recs_downloaded.
                            if (tsglobal.STOP_ALL || MyBackgroundWorker.CancellationPending)
                            {
                                EReportStatus(DeviceStatusReport.Canceling, (string)null);
                                break;
                            }

                            if (isBackground)
                            {
                                if (MyBackgroundWorker.CancellationPending)
                                {
                                    break;
                                }
                                // Progress goes out every fifth entry. Example: 10 entries done of
                                // 40 gives 10 * 100 / 40 = 25 percent; idwRecords is above zero
                                // here because the loop only runs when it is.
                                if ((recs_downloaded % 5) == 0)
                                {
                                    int _pcnt = ((recs_downloaded * 100) / idwRecords);
                                    MyBackgroundWorker.ReportProgress(_pcnt, this);
                                }
                            }

                            #endregion
                            // The step event is raised before the date is built, so an entry that
                            // fails afterwards still counts as a step.
                            EReportStatus(DeviceStatusReport.GetRecordsStep, 1);
                            dbg_rec.logTime = new System.DateTime(idwYear, idwMonth,
                                                                    idwDay, idwHour,
                                                                    idwMinute, idwSecond);
                            // Entries whose ID is zero or less are counted as downloaded but not
                            // returned. This also blocks the SmartSync wipe, because Ret.Count
                            // then falls short of recs_downloaded.
                            if (dbg_rec.idUser > 0)
                            {
                                // The raw in/out mode from the device is cast straight to
                                // ts_directions.
                                dbg_rec.SetDirection((ts_directions)idwInOutMode, this);
                                // the mode of the verify type just read (dbg_rec still holds the
                                // previous record's); one the ZK_logMode table lacks is undefined
                                dbg_rec.logMode = devices_shared.ZK_logMode.ContainsKey(idwVerifyMode)
                                    ? (int)devices_shared.ZK_logMode[idwVerifyMode] : 0;
                                Ret.Add(dbg_rec.Clone());
                                i_continue++;
                            }
                        }
                        catch
                        {
                            if (tsglobal.Iapp.Debug_Verbose)
                            {
                                tsglobal.WriteLog("[!]dlRecord_ZK: " + i_dbg_UserID +
                                    " is not a valid idUser for record. Record.logTime: "
                                        + dbg_rec.logTime.ToString("yyyy-MM-dd HH:mm:ss"), true);
                            }
                            recs_failed++;
                        }
                        finally
                        {
                            // Counts every entry read, whether kept, skipped or failed, so the
                            // total can be compared with idwRecords.
                            recs_downloaded++;
                        }
                    }
                }

                #region smartsync parse

                //facciamo la cancellazione dei record di marcatura in un colpo solo
                //solo e soltanto se non è stato richiesto di fermare il download
                //e se i marcatempi sono attualmente sopra soglia

                if (isBackground
                    && Ret != null
                    && Ret.Count > 0
                    && !MyBackgroundWorker.CancellationPending
                    && idwRecords >= shortcut_smartsync_clearafter && idwRecords > 0
                    && idwRecords == recs_downloaded
                    && Ret.Count == recs_downloaded)
                {
                    // The block is only reached when every reported entry was read and kept, the
                    // count is at or above the threshold, and no cancel is pending. Example:
                    // threshold 400, device reports 500, and all 500 are read and kept, so the log
                    // is cleared. If one entry had ID 0, Ret.Count would be 499 and nothing would
                    // be deleted.
                    if (tsglobal.Iapp.shortcut_smartsync_logger)
                    {
                        System.Console.WriteLine
                            (String.Format("{0}: svuotamento memoria [soglia raggiunta: {1}/{2}]",
                                                    devicename_for_log,
                                                    idwRecords,
                                                    shortcut_smartsync_clearafter.ToString()));
                    }
                    // RefreshData runs only when ClearGLog succeeded; a failed clear is neither
                    // logged nor reported.
                    if (ZK.ClearGLog(1))
                    {
                        ZK.RefreshData(1);
                        if (tsglobal.Iapp.shortcut_smartsync_logger)
                        {
                            tsglobal.WriteLog(String.Format("{0}: records wiped by SmartSync [threshold reached: {1}/{2}]",
                                                        devicename_for_log,
                                                        idwRecords,
                                                        shortcut_smartsync_clearafter.ToString()), false
                            );
                        }
                    }
                }

                #endregion

                // Completed is raised only when the worker has no cancel pending.
                if (!MyBackgroundWorker.CancellationPending)
                {
                    EReportStatus(DeviceStatusReport.Completed, (string)null);
                }
            }
            catch (AccessViolationException ex)
            {
                System.Console.WriteLine("dlRecord_ZK [" + addr + "] " + devicename_for_log + " eccezione generata: " + ex.Message);
                // An access violation in a background run is followed by a pause through LogSleep
                // and a new CZKEM assigned through the ZK setter. Interactive runs only reset the
                // cursor and show the message.
                if (!isBackground)
                {
                    Cursor.Current = Cursors.Default;
                    MessageBox.Show(ex.Message, "Oops!",
                         MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else
                {
                    tsglobal.WriteLog("dlRecord_ZK restarting component and connection ...", false);
                    tsglobal.LogSleep(500, "GetRecords", devName, Environment.StackTrace, "ZK(!)", true);
                    // The new object replaces only this device's field; devices_shared.ZK itself
                    // is not changed here.
                    ZK = new CZKEM();
                }
                EReportStatus(DeviceStatusReport.Error, ex.Message);
            }
            catch (Exception ex)
            {
                System.Console.WriteLine("dlRecord_ZK [" + addr + "] " + devicename_for_log + " eccezione generata: " + ex.Message);
                if (!isBackground)
                {
                    Cursor.Current = Cursors.Default;
                    MessageBox.Show(ex.Message, "Oops!",
                         MessageBoxButtons.OK, MessageBoxIcon.Error);
                }

                EReportStatus(DeviceStatusReport.Error, ex.Message);
            }

            #region bg behavior [free resources]

            // The device is re-enabled for every interactive run, even after an error. Background
            // runs never disable it.
            if (!isBackground)
            {
                // Errors while re-enabling are ignored so the method still returns what it
                // gathered.
                try
                {
                    ZK.EnableDevice(1, true);       //enable the device
                }
                catch { }
            }
            Cursor.Current = Cursors.Default;

            #endregion

            Console.WriteLine("dlRecord_ZK: finito");

            // A cancelled background run returns null instead of a partial list, which separates
            // it from an empty log.
            if (isBackground && MyBackgroundWorker.CancellationPending)
            {
                Ret = null;
            }

            return Ret;
        }

        /// <summary>
        /// Delegates to the dated overload with the local time.
        /// </summary>
        public bool SyncClock()
        {
            return SyncClock(DateTime.Now);
        }

        /// <summary>
        /// Returns the success flag of SetDeviceTime; Connect ignores this result.
        /// </summary>
        public bool SyncClock(DateTime date_and_time)
        {
            System.Console.WriteLine(devicename_for_log + ": sync clock with current time");
            return ZK.SetDeviceTime(1);
        }

        /// <summary>
        /// Clears the whole attendance log with the terminal disabled, refreshes only if the clear
        /// succeeded, and always tries to re-enable it. It returns ClearGLog's result, or false
        /// when an exception is thrown; the exception is only written to the console.
        /// </summary>
        public bool DelRecords()
        {
            ZK.EnableDevice(1, false);
            bool Ret = false;
            try
            {
                ZK.EnableDevice(1, false);

                Ret = ZK.ClearGLog(1);

                if (Ret)
                {
                    ZK.RefreshData(1);
                }
            }
            catch (Exception err)
            {
                System.Console.WriteLine("[Ex]ZK->DelRecords: " + err.Message);
            }

            try
            {
                ZK.EnableDevice(1, true);
            }
            catch { }
            return Ret;
        }

        /// <summary>
        /// Reads every user into CTS_User objects with name, password, card, group and admin flag.
        /// info must already be set, for example by GetInfo, because its user count is the start
        /// estimate. Cancel is tested once per user: a cancel returns the users read so far and
        /// suppresses Completed. Any exception reports Error and returns an empty list; the
        /// terminal is re-enabled in both cases.
        /// </summary>
        public List<tscore.CTS_User> GetUsers(ref bool Cancel)
        {
            List<tscore.CTS_User> Ret = new List<tscore.CTS_User>();
            int reads = 0;
            try
            {
                EReportStatus(DeviceStatusReport.GetUsersStart, info.iUsers);

                #region bg behavior [init]

                ZK.EnableDevice(1, false);
                #endregion

                if (ZK.ReadAllUserID(1))     //read all the user information to the memory
                {
                    int UID = 0;
                    string sUID = "";

                    string pName = "";
                    string pPwd = "";
                    string pCard = "";
                    bool pEnabled = false;
                    int pPrivilege = 0;
                    int pTZ = 1;

                    int ReadRecords = 0;

                    while
                        (
                          (isTFT) ?
                          ZK.SSR_GetAllUserInfo(1,
                                                                out sUID,
                                                                out pName,
                                                                out pPwd,
                                                                out pPrivilege,
                                                                out pEnabled) :
                          ZK.GetAllUserInfo(1,
                                                                ref UID,
                                                                ref pName,
                                                                ref pPwd,
                                                                ref pPrivilege,
                                                                ref pEnabled)
                    )
                    {
                        if (!isTFT)
                        {
                            sUID = UID.ToString();
                        }

                        // The check comes after the fetch, so the user just read is dropped when
                        // Cancel is set.
                        if (Cancel)
                        {
                            EReportStatus(DeviceStatusReport.Canceling, (string)null);
                            break;
                        }

                        EReportStatus(DeviceStatusReport.GetUsersStep);
                        pCard = "";
                        // Called right after each fetch with no user ID of its own; a value of "0"
                        // is stored as an empty card.
                        ZK.GetStrCardNumber(out pCard);
                        if (pCard == "0")
                        {
                            pCard = "";
                        }
                        // pTZ is passed by ref and starts at 1; whatever it holds after this call
                        // becomes tzGroup.
                        ZK.GetUserGroup(1, sUID.ToInt(), ref pTZ);

                        try
                        {
                            // IDs that convert to zero or less are skipped. isAdmin is any
                            // privilege above 0, so the 3 that SetUsers writes for admins reads
                            // back as true.
                            if (sUID.ToInt() > 0)
                            {
                                Ret.Add(new tscore.CTS_User()
                                {
                                    idUser = sUID.ToInt(),
                                    Username = pName,
                                    Pwd = pPwd,
                                    Card = pCard,
                                    tzGroup = pTZ,
                                    isAdmin = (pPrivilege > 0)
                                });
                                reads++;
                            }
                        }
                        catch (Exception ex)
                        {
                            if (tsglobal.Iapp.Debug_Verbose)
                            {
                                tsglobal.WriteLog
                                    ("[!]popola_array_utenti_device: UserId '" + sUID + "' read failure with message '" + ex.Message + ")'", true);
                            }
                        }
                        finally
                        {
                            ReadRecords++;
                        }
                    }


                }

                #region bw behavior [completion status]
                if (!Cancel)
                {
                    EReportStatus(DeviceStatusReport.Completed, (string)null);
                }

                #endregion
            }
            catch (Exception err)
            {
                EReportStatus(DeviceStatusReport.Error, err.Message);
                System.Console.WriteLine("[Ex]ZK->GetUsers: " + err.Message);
                Ret = new List<tscore.CTS_User>();
            }

            ZK.EnableDevice(1, true);
            return Ret;
        }

        /// <summary>
        /// Uploads users in list order with the terminal disabled: first the card, then name,
        /// password and privilege, then the access group, and, when configured, fingerprint and
        /// face templates. The first user whose card or record cannot be written is marked failed
        /// and ends the loop, leaving later users unmarked. StopCommand is tested before each user.
        /// RefreshData and the re-enable run once after the loop, and the final event carries
        /// Ret.CountSuccess.
        /// </summary>
        public dev_userCmd_result SetUsers
            (List<tscore.CTS_User> users,
            ref bool StopCommand)
        {
            EReportStatus(DeviceStatusReport.SetUsersStart, users.Count);

            #region upload data

            dev_userCmd_result Ret = new dev_userCmd_result(Edevice_command.SetUsers, users);

            try
            {
                ZK.EnableDevice(1, false);

                foreach (var i_users in users)
                {
                    if (StopCommand)
                    {
                        break;
                    }

                    EReportStatus(DeviceStatusReport.SetUsersStep, i_users.idUser);

                    // Names longer than MaxNameLen are cut and trimmed; shorter names pass
                    // unchanged. Example: on a TFT model, a 30-character name keeps its first 23
                    // characters, less any spaces at either end.
                    String _maxname = ((i_users.Username.Length > MaxNameLen) ? i_users.Username.Substring(0, MaxNameLen).Trim() : i_users.Username);

                    // Admins are written with privilege 3 and everyone else with 0.
                    int _privilege = ((i_users.isAdmin) ? 3 : 0);
                    bool result = false;

                    // The card is set before the user record, and the record write is skipped when
                    // the card call fails because && short-circuits.
                    bool card_set =
                        ZK.SetStrCardNumber
                        (
                            i_users.GetCard(10)
                        );

                    result = ((card_set
                        && ((isTFT) ?
                                ZK.SSR_SetUserInfo(1,
                                                  i_users.idUser.ToString(),
                                                  _maxname, //nome utente dev: 24!
                                                  i_users.Pwd,
                                                  _privilege,
                                                  true) :
                                ZK.SetUserInfo(1,
                                                i_users.idUser,
                                                _maxname, //nome utente dev: 28
                                                i_users.Pwd,
                                                _privilege,
                                                true)
                                              ))
                        ? true : false);

                    // A failed user ends the whole upload here, before its group or templates are
                    // touched; RefreshData and the re-enable after the loop still run.
                    if (!card_set || (!result))
                    {
                        Ret.SetFailed(i_users);
                        break;
                    }

                    int grp_ri = 0;
                    int grp_tz1 = 0;
                    int grp_tz2 = 0;
                    int grp_tz3 = 0;
                    int grp_vg = 0;
                    String _j_tmp = "";

                    bool group_exists = false;

                    // Only the success flag is used; the values read into grp_* and _j_tmp are not
                    // used further.
                    group_exists = (isTFT) ?
                        ZK.SSR_GetGroupTZ(1,
                                          i_users.tzGroup,
                                          ref grp_ri,
                                          ref grp_tz1,
                                          ref grp_tz2,
                                          ref grp_tz3,
                                          ref grp_vg) :
                        ZK.GetGroupTZStr(1,
                                         i_users.tzGroup,
                                         ref _j_tmp);

                    if (!group_exists)
                    {
                        #region attenzione ..

                        //per capire se un gruppo di controllo accessi esiste
                        //nei dispositivi ZKTeco è sufficiente verificare che
                        //la funzione di lettura ritorni true, questo però genera
                        //un errore in lettura del gruppo "non esistente", che
                        //dopo qualche tentativo di scrittura/lettura rischia di
                        //"bloccare" il dispositivo nel senso che viene liberata
                        //la memoria utenti (cancellandoli tutti) ed i gruppi di
                        //controllo accessi smettono di funzionare

                        //per proteggersi da questo accade, bisogna necessariamente
                        //predisporre qualche verifica aggiuntiva e magari creare
                        //il gruppo necessario (anche con i valori di default)
                        //prima di assegnare una nuova abilitazione di abilitazioni
                        //ad un utente

                        #endregion

                        if (isTFT)
                        {
                            ZK.SSR_SetGroupTZ(1,
                                              i_users.tzGroup,
                                              0, //richiede controllo accessi
                                              0, //fascia 1 (sempre valida)
                                              0, //fascia 2
                                              0, //fascia 3
                                              0); //verifica di gruppo
                        }
                        else
                        {
                            // Older models get the missing group through SetGroupTZs with
                            // group_tzs at 0.
                            int group_tzs = 0;
                            ZK.SetGroupTZs(1,
                                          i_users.tzGroup,
                                          ref group_tzs);
                        }
                    }

                    // Assigned for every user that got this far, whether the group already existed
                    // or was just created.
                    ZK.SetUserGroup
                        (1, i_users.idUser, i_users.tzGroup);

                    // A user counts as successful once card, record and group are written; the
                    // template calls below do not change that.
                    Ret.SetSuccess(i_users);

                    #region upload biometric data (optional on config)

                    // Templates go out only when the PersonalInfo option is on and Connect found
                    // support for that type. Each matching entry in Bio is sent with its own
                    // index.
                    if (tsglobal.Iapp.shortcut_PersonalInfo_use)
                    {
                        if (use_fp)
                        {
                            EReportStatus(DeviceStatusReport.SetUsersBio, i_users.idUser);
                            foreach (var item in i_users.Bio.Where(b => b.bioType == bioType.ZK_FP))
                            {
                                ZK.SetUserTmpExStr(1, item.idUser.ToString(), item.bioIndex, item.nData2, item.sData1);
                            }
                        }

                        if (use_face)
                        {
                            EReportStatus(DeviceStatusReport.SetUsersBio, i_users.idUser);
                            foreach (var item in i_users.Bio.Where(b => b.bioType == bioType.ZK_Face))
                            {
                                ZK.SetUserFaceStr(1, item.idUser.ToString(), item.bioIndex, item.sData1, item.nData1);
                            }
                        }
                    }

                    #endregion

                    EReportStatus(DeviceStatusReport.SetUsersUpdate, i_users.idUser);
                }


                //aggiorniamo il device una volta sola, alla fine del ciclo
                ZK.RefreshData(1);

                #region bg behavior [free resources]

                // When an exception occurs, this line is skipped and the catch below re-enables the
                // device.
                ZK.EnableDevice(1, true);
                #endregion

                // StopCommand decides between Completed and Canceling; both carry the number of
                // users written.
                if (!StopCommand)
                {
                    EReportStatus(DeviceStatusReport.Completed, Ret.CountSuccess);
                }
                else
                {
                    EReportStatus(DeviceStatusReport.Canceling, Ret.CountSuccess);
                }

                Console.WriteLine("ZK->Upload: upload terminated");
            }
            catch (Exception err)
            {
                Console.WriteLine("[Ex]ZK->Upload: " + err.Message);
                // The re-enable sits in its own try so a second SDK failure cannot escape. Error
                // carries the count written before the exception.
                try
                {
                    ZK.EnableDevice(1, true);
                }
                catch { }
                EReportStatus(DeviceStatusReport.Error, err.Message, Ret.CountSuccess);
            }


            #endregion

            return Ret;
        }

        /// <summary>
        /// Returns the success flag of ACUnlock(0, 2).
        /// </summary>
        public bool OpenDoor()
        {
            return (ZK.ACUnlock(0, 2));
        }

        /// <summary>
        /// Deletes each listed user's enrollment data with the terminal disabled, stopping before
        /// the next user once StopCommand is set. SetSuccess follows each delete call without
        /// reading its return value, so every user reached counts as deleted. RefreshData and the
        /// re-enable run once after the loop; an exception re-enables the terminal and reports
        /// Error with the count so far.
        /// </summary>
        public dev_userCmd_result DelUsers
            (List<tscore.CTS_User> users,
            ref bool StopCommand)
        {
            EReportStatus(DeviceStatusReport.DelUsersStart, users.Count);

            #region upload data

            dev_userCmd_result Ret = new dev_userCmd_result(Edevice_command.DelUsers, users);

            try
            {
                ZK.EnableDevice(1, false);

                foreach (var i_users in users)
                {
                    if (StopCommand)
                    {
                        break;
                    }

                    EReportStatus(DeviceStatusReport.DelUsersStep, i_users.idUser);

                    // TFT models take the ID as a string; older ones take it as an int with an
                    // extra argument of 1.
                    if (isTFT)
                    {
                        ZK.SSR_DeleteEnrollDataExt(1,
                                                   i_users.idUser.ToString(),
                                                   12);
                    }
                    else
                    {
                        ZK.DeleteEnrollData(1,
                                            i_users.idUser,
                                            1,
                                            12);
                    }

                    Ret.SetSuccess(i_users);
                    EReportStatus(DeviceStatusReport.DelUsersUpdate, i_users.idUser);
                }

                //aggiorniamo il device una volta sola, alla fine del ciclo
                ZK.RefreshData(1);

                #region bg behavior [free resources]

                ZK.EnableDevice(1, true);

                #endregion

                if (!StopCommand)
                {
                    EReportStatus(DeviceStatusReport.Completed, Ret.CountSuccess);
                }
                else
                {
                    EReportStatus(DeviceStatusReport.Canceling, Ret.CountSuccess);
                }

                Console.WriteLine("ZK->Delete: upload completed");
            }
            catch (Exception err)
            {
                Console.WriteLine("[Ex]ZK->Delete: " + err.Message);
                try
                {
                    ZK.EnableDevice(1, true);
                }
                catch { }
                EReportStatus(DeviceStatusReport.Error, err.Message, Ret.CountSuccess);
            }


            #endregion

            return Ret;
        }

        /// <summary>
        /// Collects templates for every user on the terminal. It disables the device, loads users
        /// and templates into SDK memory, walks the users, and calls the per-user overload for each
        /// numeric ID. The terminal is re-enabled only after every user has been processed.
        /// </summary>
        public List<bioInfo> GetBiometricData()
        {
            #region bg behavior [init]

            ZK.EnableDevice(1, false);
            #endregion

            ZK.ReadAllUserID(1);           //read all the user information to the memory
            ZK.ReadAllTemplate(1);         //read all the users' fingerprint templates to the memory

            String pUID = "";
            String pName = "";
            String pPwd = "";
            int dUID = 0;
            int pPrivilege = 0;
            bool pEnabled = false;
            int UserID = 0;

            List<bioInfo> _r = new List<bioInfo>();

            while
                  (
                    (isTFT) ?
                    ZK.SSR_GetAllUserInfo(1,
                                                            out pUID,
                                                            out pName,
                                                            out pPwd,
                                                            out pPrivilege,
                                                            out pEnabled) :
                    ZK.GetAllUserInfo(1,
                                                            ref dUID,
                                                            ref pName,
                                                            ref pPwd,
                                                            ref pPrivilege,
                                                            ref pEnabled)
                    )
            {
                if (!isTFT)
                {
                    pUID = dUID.ToString();
                }

                // TryParse skips a non-numeric ID without raising an exception.
                if (int.TryParse(pUID, out UserID))
                {
                    _r.AddRange(GetBiometricData(UserID));
                }
            }
            ZK.EnableDevice(1, true);
            return _r;
        }

        /// <summary>
        /// Probes each type in SupportedBioTypes for one user and returns one bioInfo per template
        /// the SDK reports. Fingerprints are tried at indexes 0 to 9 and the face at index 50; any
        /// other type throws. It neither disables the terminal nor loads templates itself. Example:
        /// a user with fingers 0 and 3 and a face enrolled yields three entries.
        /// </summary>
        public List<bioInfo> GetBiometricData(int idUser)
        {
            bioInfo _i;
            List<bioInfo> _d = new List<bioInfo>();

            foreach (var b in SupportedBioTypes)
            {
                switch (b)
                {
                    case bioType.ZK_FP:
                        //in questo device ogni utente può avere fino a dieci impronte
                        for (int ifp = 0; ifp < 10; ifp++)
                        {
                            // A new object per index, because a kept entry must not be overwritten
                            // by the next probe.
                            _i = new bioInfo();
                            _i.idUser = idUser;
                            _i.bioType = bioType.ZK_FP;
                            _i.bioIndex = ifp;

                            // The out parameters fill nData2, sData1 and nData1 of the candidate,
                            // which is kept only when the call returns true.
                            if (
                                ZK.GetUserTmpExStr
                                (
                                    1,
                                    _i.idUser.ToString(),
                                    _i.bioIndex,
                                    out _i.nData2,
                                    out _i.sData1,
                                    out _i.nData1
                                )
                               )
                            {
                                _d.Add(_i);
                            }
                        }
                        break;
                    case bioType.ZK_Face:
                        //i dispositivi che supportano il riconoscimento facciale
                        //permettono una sola scansione del volto per ogni utente

                        _i = new bioInfo();
                        _i.idUser = idUser;
                        _i.bioType = bioType.ZK_Face;
                        _i.bioIndex = 50; //50 è l'index fisso, sembra

                        if (
                                ZK.GetUserFaceStr
                                (1,
                                 _i.idUser.ToString(),
                                 _i.bioIndex,
                                 ref _i.sData1,
                                 ref _i.nData1)
                           )
                        {
                            _d.Add(_i);
                        }

                        break;
                    default:
                        // Reached for any type in SupportedBioTypes other than fingerprint and
                        // face, and ends the whole lookup for this user.
                        throw new Exception("ZK_DEVICE> unsupported biometric type within device!");
                }
            }

            return _d;
        }
        /// <summary>
        /// Writes one template: a fingerprint through SetUserTmpExStr with nData2 and sData1, a
        /// face through SetUserFaceStr with sData1 and nData1, using the same fields
        /// GetBiometricData fills. Other types throw, and the SDK's success flags are not returned.
        /// </summary>
        public void SetBiometricData(bioInfo BioData)
        {
            //questi dispositivi potrebbero supportare anche aggiornamenti
            //massivi dell'intera memoria biometrica, che non sono per il
            //momento implementati da questo modulo

            if (BioData.bioType == bioType.ZK_FP)
            {
                ZK.SetUserTmpExStr(1,
                    BioData.idUser.ToString(),
                    BioData.bioIndex,
                    BioData.nData2,
                    BioData.sData1);
            }
            else
            {
                if (BioData.bioType == bioType.ZK_Face)
                {
                    ZK.SetUserFaceStr(1,
                        BioData.idUser.ToString(),
                        BioData.bioIndex,
                        BioData.sData1,
                        BioData.nData1);
                }
                else
                {
                    throw new Exception("ZK_DEVICE>BioType is not supported " + BioData.bioType.ToString());
                }
            }

        }
        /// <summary>
        /// Writes templates in list order. An unsupported type throws and stops the rest, while
        /// those already sent stay on the device.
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
