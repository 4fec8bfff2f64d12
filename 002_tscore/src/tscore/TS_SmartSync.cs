using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using CModule;
using CModule.Devices;
using MySql.Data.MySqlClient;
using ToolKit;

namespace tscore
{
    /// <summary>
    /// SmartSync (APP.Services.SmartSync): downloads the devices' clockings into ts_records and
    /// uploads the users' pending changes to the devices, on demand (Run) or on its own timer
    /// (Start), which runs on one PC at a time: the PC holding a fresh ts_loginstatus row of
    /// Action 3. Each SDK family works on its own background worker (tsglobal.bgDownload_*),
    /// one device after the other; OneDeviceAtTime makes every device wait for the previous one.
    /// Its settings are in settings.ini [SmartSync]; Enabled is the SmartSync module's switch.
    /// </summary>
    public class TS_SmartSync
    {
        private const string ini_section = "SmartSync";
        /// <summary>ts_loginstatus Action of the PC running SmartSync (1 login, 2 disconnection, 4 SmartAccess).</summary>
        public const int loginstatus_action = 3;
        /// <summary>Seconds after which the SmartSync row of another PC is taken as abandoned.</summary>
        public const int lock_timeout = 120;
        private const int min_delay = 30;
        private const int min_clear = 50;

        #region settings
        /// <summary>SmartSync writes what it does in the log.</summary>
        public bool Logger = false;
        /// <summary>Seconds between two background runs (0: unset, the minimum of 30).</summary>
        public int Delay = 0;
        /// <summary>Records on a device over which Clear empties it after a full background download (0: 50).</summary>
        public int ClearAfter = 0;
        /// <summary>Devices are emptied once they hold ClearAfter records and all were downloaded.</summary>
        public bool Clear = false;
        /// <summary>What the background runs do: ClockData (download clockings), UserData (upload users).</summary>
        public ESyncAction BackgroundActions = ESyncAction.ClockData;
        /// <summary>Every device waits for the previous one, whatever its SDK.</summary>
        public bool OneDeviceAtTime = false;
        #endregion

        #region state
        public ESmartSyncState State = ESmartSyncState.none;
        public bool IsDownloading = false;
        public bool IsUploading = false;
        public bool CancelDownload = false;
        public bool CancelUpload = false;
        #endregion

        public event Action SyncStopped;
        public event Action SyncInitialized;
        public event Action SyncStarted;
        public event Action SyncEnded;
        /// <summary>Milliseconds to the next background run.</summary>
        public event Action<int> SyncDelay;
        /// <summary>One clocking checked or written: the phase, the phase's total and the device's name.</summary>
        public event Action<DownloadRecord_Action, int, string> DownloadProgress;
        public event Action DownloadEnded;
        public event Action UploadEnded;

        private bool loaded = false;
        private Thread th_sync;
        private readonly object th_lock = new object();
        private readonly object run_lock = new object();
        private long force_delay = -1;

        public TS_SmartSync()
        {
        }

        /// <summary>The SmartSync module's switch (settings.ini of the module), saved by Save.</summary>
        public bool Enabled
        {
            get { return mdlComune.APP != null && mdlComune.APP.Mods.SmartSync.Enabled; }
            set { mdlComune.APP.Mods.SmartSync.Enabled = value; }
        }

        /// <summary>The SmartSync module may be used on this PC (licensed or on trial).</summary>
        public bool valid
        {
            get { return mdlComune.APP != null && mdlComune.APP.Mods.SmartSync.Activable; }
        }

        /// <summary>The background timer runs.</summary>
        public bool IsRunning
        {
            get { return th_sync != null && th_sync.IsAlive; }
        }

        /// <summary>A download or an upload is under way.</summary>
        public bool IsBusy
        {
            get { return IsDownloading || IsUploading; }
        }

        #region settings
        public void Load()
        {
            Logger = ReadBool("Logger", Logger);
            Delay = ReadInt("Delay", Delay);
            ClearAfter = ReadInt("ClearAfter", ClearAfter);
            Clear = ReadBool("Clear", Clear);
            BackgroundActions = (ESyncAction)ReadInt("BackgroundActions", (int)BackgroundActions);
            loaded = true;
            ApplyShortcuts();
        }

        public void Save()
        {
            IniCommands.Write(ini_section, "Logger", Logger.ToString());
            IniCommands.Write(ini_section, "Delay", Delay.ToString());
            IniCommands.Write(ini_section, "ClearAfter", ClearAfter.ToString());
            IniCommands.Write(ini_section, "Clear", Clear.ToString());
            IniCommands.Write(ini_section, "BackgroundActions", ((int)BackgroundActions).ToString());
            if (mdlComune.APP != null)
                mdlComune.APP.Mods.SmartSync.Save();
            ApplyShortcuts();
        }

        private static bool ReadBool(string key, bool def)
        {
            bool v;
            return bool.TryParse(IniCommands.Read(ini_section, key, def), out v) ? v : def;
        }

        private static int ReadInt(string key, int def)
        {
            int v;
            return int.TryParse(IniCommands.Read(ini_section, key, def), out v) ? v : def;
        }

        /// <summary>What the device drivers read of these settings (APP.shortcut_smartsync_*).</summary>
        private void ApplyShortcuts()
        {
            if (mdlComune.APP == null)
                return;
            mdlComune.APP.shortcut_smartsync_clearafter = Clear ? Math.Max(ClearAfter, min_clear) : int.MaxValue;
            mdlComune.APP.shortcut_smartsync_logger = Logger;
        }

        private void Log(string message)
        {
            if (Logger)
                tsglobal.WriteLog("SmartSync: " + message, false);
        }
        #endregion

        #region background timer
        /// <summary>Starts the background timer when the module is usable and switched on (once).</summary>
        public void Start()
        {
            if (!loaded)
                Load();
            lock (th_lock)
            {
                if (IsRunning || !valid || !Enabled)
                    return;
                th_sync = new Thread(Loop) { IsBackground = true, Name = "SmartSync" };
                th_sync.Start();
            }
        }

        /// <summary>The next background run starts in ms milliseconds.</summary>
        public void ForceDelay(uint ms)
        {
            Interlocked.Exchange(ref force_delay, ms);
        }

        private void Loop()
        {
            State = ESmartSyncState.on | ESmartSyncState.active;
            try
            {
                while (!tsglobal.STOP_ALL && valid && Enabled)
                {
                    try
                    {
                        RunCycle();
                    }
                    catch (Exception ex)
                    {
                        tsglobal.WriteLog("Ex[SmartSync]: " + ex.Message, false);
                    }

                    int remaining = Math.Max(Delay, min_delay) * 1000;
                    int step = 250, elapsed = 0;
                    while (remaining > 0 && !tsglobal.STOP_ALL && Enabled)
                    {
                        long forced = Interlocked.Exchange(ref force_delay, -1);
                        if (forced >= 0)
                            remaining = (int)Math.Min(forced, int.MaxValue);
                        if (elapsed % 1000 == 0)
                            SyncDelay?.Invoke(remaining);
                        if (remaining <= 0)
                            break;
                        tsglobal.LogSleep(step, "SmartSync.Loop", "SmartSync", "", "delay", false);
                        remaining -= step;
                        elapsed += step;
                    }
                }
            }
            finally
            {
                using (MySqlConnection cn = mysql.NewCN(false))
                    ReleasePC(cn);
                State = ESmartSyncState.none;
                SyncStopped?.Invoke();
            }
        }

        /// <summary>
        /// One background run: takes this PC's turn (false when another PC runs SmartSync), then
        /// downloads the enabled devices' clockings (ClockData) and uploads the users' changes
        /// (UserData, with the SmartSync Pro module).
        /// </summary>
        public bool RunCycle()
        {
            using (MySqlConnection cn = mysql.NewCN(false))
            {
                if (!TakePC(cn))
                {
                    State &= ~ESmartSyncState.Initialized;
                    Log("in esecuzione su un'altra postazione");
                    return false;
                }
            }
            if (!State.HasFlag(ESmartSyncState.Initialized))
            {
                State |= ESmartSyncState.Initialized;
                SyncInitialized?.Invoke();
            }

            State |= ESmartSyncState.running;
            SyncStarted?.Invoke();
            try
            {
                List<IA_Device> devices = tsglobal.GetDevices(true).Where(d => !devices_shared.devList_LLKM.Contains(d.devType)).ToList();
                Log(devices.Count + " dispositivi");
                if (BackgroundActions.HasFlag(ESyncAction.ClockData))
                    Download(devices, true);
                if (BackgroundActions.HasFlag(ESyncAction.UserData) && mdlComune.APP.Mods.SmartSync_Pro.Activable)
                    Upload(devices);
            }
            finally
            {
                State &= ~ESmartSyncState.running;
                SyncEnded?.Invoke();
            }
            return true;
        }

        /// <summary>
        /// This PC's turn: refused while another PC's SmartSync row is younger than lock_timeout;
        /// otherwise this PC's row is written (or refreshed) and the others' old rows removed.
        /// </summary>
        private static bool TakePC(MySqlConnection cn)
        {
            string pc = tsglobal.Iapp.PCTOKEN;
            if (mysql.Scalar(cn, "SELECT id_pc FROM ts_loginstatus WHERE id_pc <> @pc AND Action = @Action AND logTime > @since LIMIT 1",
                pc, loginstatus_action, DateTime.Now.AddSeconds(-lock_timeout)) != null)
                return false;

            if (Convert.ToInt32(mysql.Scalar(cn, "SELECT COUNT(*) FROM ts_loginstatus WHERE id_pc = @pc AND Action = @Action", pc, loginstatus_action)) > 0)
                mysql.Execute(cn, "UPDATE ts_loginstatus SET logTime = NOW() WHERE id_pc = @pc AND Action = @Action", pc, loginstatus_action);
            else
                mysql.Execute(cn, "INSERT INTO ts_loginstatus (id_pc, profile, ver, logTime, Action) VALUES (@pc, @profile, @ver, NOW(), @Action)",
                    pc, mdlComune.APP?.Profile?.id ?? 0, mdlComune.APP?.GetVersion(false) ?? "", loginstatus_action);
            mysql.Execute(cn, "DELETE FROM ts_loginstatus WHERE id_pc <> @pc AND Action = @Action", pc, loginstatus_action);
            return true;
        }

        private static void ReleasePC(MySqlConnection cn)
        {
            if (tsglobal.Iapp != null)
                mysql.Execute(cn, "DELETE FROM ts_loginstatus WHERE id_pc = @pc AND Action = @Action", tsglobal.Iapp.PCTOKEN, loginstatus_action);
        }
        #endregion

        #region on demand
        /// <summary>Downloads the devices' clockings (DownloadRecords) and/or uploads their users' changes (UploadUsers).</summary>
        public void Run(ESyncAction action, IEnumerable<IA_Device> devices)
        {
            List<IA_Device> list = devices.ToList();
            if (action.HasFlag(ESyncAction.DownloadRecords))
                Download(list, false);
            if (action.HasFlag(ESyncAction.UploadUsers))
                Upload(list);
        }

        /// <summary>
        /// The devices grouped as they may work at the same time: one group per SDK (its drivers share
        /// one SDK object and worker), or a single group with OneDeviceAtTime.
        /// </summary>
        private List<List<IA_Device>> Groups(List<IA_Device> devices)
        {
            if (OneDeviceAtTime)
                return new List<List<IA_Device>> { devices };
            return devices.GroupBy(d => WorkerName(d)).Select(g => g.ToList()).ToList();
        }

        private static string WorkerName(IA_Device device)
        {
            if (devices_shared.devList_AV_old.Contains(device.devType))
                return "AV_old";
            return devices_shared.SDK_Name(device);
        }

        /// <summary>The worker a group runs on, set where its drivers look for cancellation.</summary>
        private static void SetWorker(string name, BackgroundWorker bgw)
        {
            switch (name)
            {
                case "ZK": tsglobal.bgDownload_ZK = bgw; break;
                case "AV": tsglobal.bgDownload_AV = bgw; break;
                case "AV_old": tsglobal.bgDownload_AV_old = bgw; break;
                case "AVCOM": tsglobal.bgDownload_AVCom = bgw; break;
                case "CV": tsglobal.bgDownload_CV = bgw; break;
                case "CMI": tsglobal.bgDownload_CMI = bgw; break;
            }
        }

        private void Download(List<IA_Device> devices, bool isBackground)
        {
            lock (run_lock)
            {
                if (IsDownloading)
                    return;
                IsDownloading = true;
            }
            CancelDownload = false;
            try
            {
                if (devices_shared.SyncDL_results == null)
                    devices_shared.SyncDL_results = new ConcurrentDictionary<IA_Device, List<TS_Record>>();
                string download_id = Guid.NewGuid().ToString("N");
                foreach (IA_Device d in devices)
                    d.EReportStatus(DeviceStatusReport.QueueInfo, (string)null);

                var workers = new List<BackgroundWorker>();
                List<List<IA_Device>> groups = Groups(devices);
                using (var done = new CountdownEvent(groups.Count))
                {
                    foreach (List<IA_Device> group in groups)
                    {
                        var bgw = new BackgroundWorker { WorkerReportsProgress = true, WorkerSupportsCancellation = true };
                        foreach (IA_Device d in group)
                            SetWorker(WorkerName(d), bgw);
                        bgw.DoWork += (s, e) =>
                        {
                            try
                            {
                                foreach (IA_Device d in group)
                                {
                                    if (bgw.CancellationPending || tsglobal.STOP_ALL)
                                    {
                                        d.EReportStatus(DeviceStatusReport.UserCancelled, (string)null);
                                        continue;
                                    }
                                    DownloadDevice(d, download_id, isBackground, bgw);
                                }
                            }
                            finally
                            {
                                done.Signal();
                            }
                        };
                        workers.Add(bgw);
                        bgw.RunWorkerAsync();
                    }
                    while (!done.Wait(50))
                    {
                        if (CancelDownload || tsglobal.STOP_ALL)
                            workers.ForEach(w => { if (!w.CancellationPending) w.CancelAsync(); });
                    }
                }
                // the workers are done: a driver used outside SmartSync finds none of them
                foreach (IA_Device d in devices)
                    SetWorker(WorkerName(d), null);
            }
            finally
            {
                IsDownloading = false;
                DownloadEnded?.Invoke();
            }
        }

        /// <summary>One device's download: its queue row, connection, clockings and their writing.</summary>
        private RecordResult DownloadDevice(IA_Device device, string download_id, bool isBackground, BackgroundWorker bgw)
        {
            var result = new RecordResult { command_failed = true };
            using (MySqlConnection cn = mysql.NewCN(false))
            {
                if (!device.CheckQueue(cn, true, "Download"))
                {
                    Log(device.devicename_for_log + ": occupato");
                    device.EReportStatus(DeviceStatusReport.SFTP_LowTransfer_Error, (string)null);
                    return result;
                }
                try
                {
                    WaitResource(device);
                    device.OccupyResource();
                    // no ping first: the connection itself tells an unreachable device
                    if (!device.Connect(mdlDeviceConnections.ClockSync, false))
                    {
                        Log(device.devicename_for_log + ": non raggiungibile");
                        return result;
                    }
                    List<TS_Record> records = device.GetRecords(download_id, isBackground);
                    device.Disconnect();
                    if (records == null || bgw.CancellationPending)
                    {
                        device.EReportStatus(DeviceStatusReport.UserCancelled, (string)null);
                        return result;
                    }
                    devices_shared.SyncDL_results[device] = records;
                    result = ScriviRecord(cn, records, device, true, false, bgw);
                    Log(string.Format("{0}: {1} registrazioni, {2} nuove", device.devicename_for_log, records.Count, result.newRecords));
                    device.EReportStatus(bgw.CancellationPending ? DeviceStatusReport.UserCancelled : DeviceStatusReport.ActionCompleted, (string)null);
                }
                catch (Exception ex)
                {
                    tsglobal.WriteLog("Ex[SmartSync.Download] " + device.devicename_for_log + ": " + ex.Message, false);
                    device.EReportStatus(DeviceStatusReport.Report_Error, ex.Message);
                }
                finally
                {
                    device.FreeResource();
                    device.DeleteQueue(cn);
                }
            }
            return result;
        }

        /// <summary>Waits while the device's SDK is taken by another connection.</summary>
        private static void WaitResource(IA_Device device)
        {
            while (!device.IsResourceFree() && !tsglobal.STOP_ALL)
                tsglobal.LogSleep(50, "SmartSync.WaitResource", device.devName, "", "", false);
        }

        private void Upload(List<IA_Device> devices)
        {
            lock (run_lock)
            {
                if (IsUploading)
                    return;
                IsUploading = true;
            }
            CancelUpload = false;
            try
            {
                Dictionary<int, List<QueueAction>> actions;
                Dictionary<int, CTS_User> users;
                using (MySqlConnection cn = mysql.NewCN(false))
                {
                    actions = Smart_Data.GetQueueActionsDictionary(cn, devices);
                    users = QueueAction.GetCTSUserListForQueue(cn, tsglobal.Iapp.shortcut_PersonalInfo_use);
                }
                foreach (IA_Device d in devices)
                    d.EReportStatus(DeviceStatusReport.QueueInfo, (string)null);

                Task[] tasks = Groups(devices).Select(group => Task.Run(() =>
                {
                    foreach (IA_Device d in group)
                    {
                        if (CancelUpload || tsglobal.STOP_ALL)
                        {
                            d.EReportStatus(DeviceStatusReport.UserCancelled, (string)null);
                            continue;
                        }
                        List<QueueAction> device_actions;
                        actions.TryGetValue(d.idDevice, out device_actions);
                        UploadDevice(d, device_actions, users);
                    }
                })).ToArray();
                Task.WaitAll(tasks);
            }
            catch (Exception ex)
            {
                tsglobal.WriteLog("Ex[SmartSync.Upload]: " + ex.Message, false);
            }
            finally
            {
                IsUploading = false;
                UploadEnded?.Invoke();
            }
        }

        /// <summary>
        /// One device's upload: the users to insert or update are sent, those to delete removed,
        /// and what the device took is written in ts_devices_users, so the action leaves the queue.
        /// </summary>
        private void UploadDevice(IA_Device device, List<QueueAction> actions, Dictionary<int, CTS_User> users)
        {
            if (actions == null || actions.Count == 0)
            {
                device.EReportStatus(DeviceStatusReport.ActionCompleted, (string)null);
                return;
            }
            using (MySqlConnection cn = mysql.NewCN(false))
            {
                if (!device.CheckQueue(cn, true, "Upload"))
                {
                    device.EReportStatus(DeviceStatusReport.SFTP_LowTransfer_Error, (string)null);
                    return;
                }
                try
                {
                    WaitResource(device);
                    device.OccupyResource();
                    // no ping first: the connection itself tells an unreachable device
                    if (!device.Connect(mdlDeviceConnections.ClockSync, false))
                    {
                        Log(device.devicename_for_log + ": non raggiungibile");
                        return;
                    }
                    List<QueueAction> to_set = actions.Where(a => a.Action != QueueActionType.DeleteUser && users.ContainsKey(a.nUser)).ToList();
                    List<QueueAction> to_del = actions.Where(a => a.Action == QueueActionType.DeleteUser).ToList();
                    var done = new List<KeyValuePair<QueueAction, CTS_User>>();

                    if (to_set.Count > 0)
                    {
                        dev_userCmd_result res = device.SetUsers(to_set.Select(a => users[a.nUser]).ToList(), ref CancelUpload);
                        done.AddRange(to_set.Where(a => Succeeded(res, a.nUser)).Select(a => new KeyValuePair<QueueAction, CTS_User>(a, users[a.nUser])));
                    }
                    if (to_del.Count > 0 && !CancelUpload)
                    {
                        List<CTS_User> del_users = to_del.Select(a => new CTS_User { idUser = a.nUser }).ToList();
                        dev_userCmd_result res = device.DelUsers(del_users, ref CancelUpload);
                        done.AddRange(to_del.Where(a => Succeeded(res, a.nUser)).Select(a => new KeyValuePair<QueueAction, CTS_User>(a, del_users.First(u => u.idUser == a.nUser))));
                    }
                    device.Disconnect();

                    device.EReportStatus(DeviceStatusReport.SyncData_User, done.Count);
                    foreach (KeyValuePair<QueueAction, CTS_User> d in done)
                        d.Key.Save(cn, d.Value);
                    Log(string.Format("{0}: {1}/{2} utenti sincronizzati", device.devicename_for_log, done.Count, actions.Count));
                    device.EReportStatus(CancelUpload ? DeviceStatusReport.UserCancelled : DeviceStatusReport.ActionCompleted, (string)null);
                }
                catch (Exception ex)
                {
                    tsglobal.WriteLog("Ex[SmartSync.Upload] " + device.devicename_for_log + ": " + ex.Message, false);
                    device.EReportStatus(DeviceStatusReport.Report_Error, ex.Message);
                }
                finally
                {
                    device.FreeResource();
                    device.DeleteQueue(cn);
                }
            }
        }

        private static bool Succeeded(dev_userCmd_result res, int nUser)
        {
            return res != null && res.rows.Any(r => r.id == nUser && r.result == e_device_cmd_result.success);
        }
        #endregion

        #region records
        public RecordResult ScriviRecord(List<TS_Record> records, IA_Device device, bool report_progress, BackgroundWorker bgw)
        {
            using (MySqlConnection cn = mysql.NewCN(false))
            {
                return ScriviRecord(cn, records, device, report_progress, false, bgw);
            }
        }

        /// <summary>
        /// Writes clockings into ts_records: those already stored (same user and time) are left out;
        /// with Users_AutoCreate the unknown user numbers become new users. report_progress raises
        /// DownloadProgress for each clocking checked and written; the worker's cancellation stops it.
        /// </summary>
        public RecordResult ScriviRecord(MySqlConnection cn, List<TS_Record> records, IA_Device device, bool report_progress, bool use_shadow, BackgroundWorker bgw)
        {
            var result = new RecordResult();
            if (records == null)
            {
                result.command_failed = true;
                return result;
            }
            string dev_name = device == null ? "" : device.devName;
            Func<bool> cancelled = () => tsglobal.STOP_ALL || (bgw != null && bgw.CancellationPending);

            var fresh = new List<TS_Record>();
            foreach (TS_Record r in records)
            {
                if (cancelled())
                    return result;
                if (report_progress)
                    DownloadProgress?.Invoke(DownloadRecord_Action.GetAverage, records.Count, dev_name);
                // a device's record index is no row of ts_records
                r.idLog = 0;
                int found = 0;
                if (use_shadow || !r.DoesDuplicateRecordExist(cn, ref found, false))
                    fresh.Add(r);
            }

            if (mdlComune.APP != null && mdlComune.APP.Advanced.Users_AutoCreate)
            {
                foreach (int id in fresh.Select(r => r.idUser).Where(id => id > 0).Distinct())
                {
                    if (CTS_User.CheckUserExists(id, cn))
                        continue;
                    var user = new CTS_User { idUser = id, Cognome = "Utente", Nome = id.ToString() };
                    UserSaveResult saved;
                    if (user.Save(cn, out saved))
                        result.newUsers++;
                }
            }

            device?.EReportStatus(DeviceStatusReport.GetData_RecordCompleted, (string)null);
            foreach (TS_Record r in fresh)
            {
                if (cancelled())
                    break;
                if (report_progress)
                    DownloadProgress?.Invoke(DownloadRecord_Action.WriteRecords, fresh.Count, dev_name);
                if (r.SQLInsert(cn, use_shadow, true))
                    result.newRecords++;
                device?.EReportStatus(DeviceStatusReport.SetData_Record, (string)null);
            }
            return result;
        }
        #endregion
    }
}
