/*
 * Shared state and helpers for the device families this module drives. Static lists sort each
 * device type into one SDK family, and that family decides the SDK name, the TS_Device subclass
 * FromDR builds and the SDK handle created by init_devices_sockets. User sync reads each device's
 * stored user rows with GetCurrentUsers and compares them with the expected users in
 * CreateQueueActions, giving insert, update and delete actions per device. TS_Device holds one
 * ts_devices row, pings the device, raises status events on subscribers' threads and claims the
 * device through a ts_devices_queue row that goes stale after a minute. dev_userCmd_result records
 * the outcome of a command for each user.
 */
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Net.NetworkInformation;
using System.Data;
using tscore;
using ToolKit;
using zkemkeeper;
using AlraTo.Client;
using AlraTo.Client.Network;
using Newtonsoft.Json;
using CVIOACCESS_COM;

using System.ComponentModel;

using MySql.Data.MySqlClient;

namespace CModule.Devices
{
    public static class devices_shared
    {
        public enum bgw_result { undefined, success, cancel, ping_fail, conn_fail, exception };

        /// <summary>
        /// Keyed by the device object itself, so lookups use IA_Device's equality; two separately
        /// loaded objects for the same device can be distinct keys.
        /// </summary>
        public static ConcurrentDictionary<IA_Device, List<TS_Record>> SyncDL_results;

        #region DEVICES
        /// <summary>
        /// SDK handles shared by every device of a family. init_devices_sockets creates AV_New,
        /// AV_old and CV directly, but ZK is assigned on the background thread thZK, so ZK can
        /// still be null right after that method returns.
        /// </summary>
        public static CKT_AV_New AV_New;
        public static CKT_AV_Old AV_old;
        public static CZKEM ZK;
        public static Thread thZK;
        public static IUMXClient CMI_Client;
        public static TCVIOACCESS_COM CV;


        #endregion

        #region shared methods
        /// <summary>
        /// The family lists are checked in a fixed order and the first match wins; AV covers both
        /// the old and new AV lists. Examples: M6 gives "AV", i910 gives "AV", M4XP gives "AVCOM",
        /// and undefined or any unlisted type gives "UNKNOWN".
        /// </summary>
        public static string SDK_Name(IA_Device Device)
        {
            if (devList_ZK.Contains(Device.devType))
                return "ZK";
            else if (devList_AV.Contains(Device.devType))
                return "AV";
            else if (devList_AVCom.Contains(Device.devType))
                return "AVCOM";
            else if (devList_CV.Contains(Device.devType))
                return "CV";
            else if (devList_CMI.Contains(Device.devType))
                return "CMI";
            else if (devList_LLKM.Contains(Device.devType))
                return "LLKM";
            else
                return "UNKNOWN";
        }

        /// <summary>
        /// One busy flag per SDK family, all starting false; the old AV SDK has its own flag apart
        /// from the AV one.
        /// </summary>
        public static bool occupato_ZK = false;
        public static bool occupato_AV = false;
        public static bool occupato_AVCom = false;
        public static bool occupato_CV = false;
        public static bool occupato_AV_old = false;
        public static bool occupato_CMI = false;
        public static bool occupato_LLKM = false;

        public static ts_devices[] devList_ZK = new ts_devices[] { ts_devices.i980, ts_devices.i985, ts_devices.xFace380, ts_devices.xFace103, ts_devices.M8P };
        public static ts_devices[] devList_AV_old = new ts_devices[] { ts_devices.i910, ts_devices.i955 };
        public static ts_devices[] devList_AV_new = new ts_devices[] { ts_devices.M6, ts_devices.M3P, ts_devices.M6P, ts_devices.M4P };
        /// <summary>
        /// Static initializers run in text order, so this must stay below devList_AV_new and
        /// devList_AV_old; placed above them, Concat would get null and the type initializer would
        /// throw. New types come first in the result.
        /// </summary>
        public static ts_devices[] devList_AV = devList_AV_new.Concat(devList_AV_old).ToArray();
        public static ts_devices[] devList_AVCom = new ts_devices[] { ts_devices.M4XP, ts_devices.M6XP };
        public static ts_devices[] devList_CV = new ts_devices[] { ts_devices.M3 };
        public static ts_devices[] devList_CMI = new ts_devices[] { ts_devices.iRIS170 };
        public static ts_devices[] devList_LLKM = new ts_devices[] { ts_devices.QVisio, ts_devices.QVisioPro, ts_devices.MP_1201 };

        /// <summary>
        /// Each family is started in its own try block, so a failing SDK only writes a console line
        /// and the others still start. Callers can skip a family with the flags; no flag here
        /// controls CMI_Client.
        /// </summary>
        public static void init_devices_sockets(bool start_ZK = true, bool start_AV = true, bool start_CV = true)
        {
            if (start_ZK)
            {
                try
                {
                    //ZK - virtual sockets
                    thZK = new Thread(() => { ZK = new CZKEM(); return; })
                    {
                        IsBackground = true
                    };
                    thZK.Start();
                }
                catch (Exception ex)
                {
                    Console.WriteLine("[Ex]ZKAPI init failed: " + ex.Message);
                }
            }

            if (start_AV)
            {
                try
                {
                    // CChex_Init runs before the AV objects are built and in the same try, so if
                    // it throws, AV_New and AV_old stay unset.
                    AVCom.CChex_Init();
                    //AV - virtual sockets
                    AV_New = new CKT_AV_New();
                    AV_old = new CKT_AV_Old();
                }
                catch (Exception ex)
                {
                    Console.WriteLine("[Ex]AVComAPI init failed: " + ex.Message);
                }
            }

            if (start_CV)
            {
                try
                {
                    //CV - virtual sockets 
                    CV = new CVIOACCESS_COM.TCVIOACCESS_COM();
                }
                catch (Exception ex)
                {
                    Console.WriteLine("[Ex]CVAPI init failed: " + ex.Message);
                }
            }
        }      

        /// <summary>
        /// These maps start empty. Port and CheckNetPort index them directly, so a device type with
        /// no entry throws KeyNotFoundException there instead of returning a default.
        /// </summary>
        public static Dictionary<ts_devices, int> devices_default_ports = new Dictionary<ts_devices, int>();
        public static Dictionary<ts_devices, ts_connection_mode> devices_default_com_mode = new Dictionary<ts_devices, ts_connection_mode>();
        public static Dictionary<ts_devices, ts_connection_protocol> devices_default_protocol = new Dictionary<ts_devices, ts_connection_protocol>();
        /// <summary>
        /// Keyed by the integer value of a ts_devices member; TS_Device_info.model looks names up
        /// here before falling back to the device-reported model.
        /// </summary>
        public static Dictionary<int, string> devices_names = new Dictionary<int, string>();

        /// <summary>
        /// Record-mode maps per family, keyed by an integer; all start empty here.
        /// </summary>
        public static Dictionary<int, TS_RecordMode> ZK_logMode = new Dictionary<int, TS_RecordMode>();
        public static Dictionary<int, TS_RecordMode> AV_logMode = new Dictionary<int, TS_RecordMode>();
        public static Dictionary<int, TS_RecordMode> CV_logMode = new Dictionary<int, TS_RecordMode>();
        public static Dictionary<int, TS_RecordMode> CMI_logMode = new Dictionary<int, TS_RecordMode>();

        /// <summary>The image file of a face: SubId 1 to 4 are the far/near, off/on shots.</summary>
        public static AlraTo.Client.Enums.UploadFile CMIConvertCLientEnumToImageEnum(int subId)
        {
            // Offset arithmetic: subtracting Faroff makes a subId equal to Faroff map to
            // FarOffFace, and Faroff + 2 maps to the member two places after FarOffFace. This
            // holds only while UploadFile lists the four face files one after another in the same
            // order as CMIFaceToFile.
            return (AlraTo.Client.Enums.UploadFile)((int)AlraTo.Client.Enums.UploadFile.FarOffFace + subId - (int)CMIFaceToFile.Faroff);
        }

        public static string EncodeCMIString(AlraTo.Client.Entities.Face Face)
        {
            // Nine fields joined by semicolons in a fixed order; whatever parses this string
            // depends on that order and count, so changing either breaks it.
            return string.Format("{0};{1};{2};{3};{4};{5};{6};{7};{8}",
                Face.SubId, Face.FaceEyeWidth, Face.FaceFeatureSize, Face.FaceFrontalScore, Face.FaceLEDState,
                Face.FaceLeftEyeX, Face.FaceRightEyeX, Face.FaceRoll, Face.FaceScore
                );
        }

        /// <summary>
        /// Returns a dict of <device id, <user id, data hash and template hash>
        /// </summary>
        /// <param name="cn"></param>
        /// <param name="devices"></param>
        /// <returns></returns>
        public static Dictionary<int, Dictionary<int, UserForQueue>> GetCurrentUsers(MySqlConnection cn, ref List<IA_Device> devices)
        {

            // The empty catch means an error on one device stops the loop and returns the
            // dictionary filled so far. Devices left out then get no actions from
            // CreateQueueActions, which skips devices missing from either dictionary.
            Dictionary<int, Dictionary<int, UserForQueue>> fooA = new Dictionary<int, Dictionary<int, UserForQueue>>();
            try
            {
                foreach (IA_Device Device in devices)
                {
                    fooA[Device.idDevice] = GetCurrentDeviceUsers(cn, Device.idDevice);
                }
            }
            catch { }

            return fooA;
        }
        public static Dictionary<int, Dictionary<int, UserForQueue>> GetCurrentUsers(ref List<IA_Device> devices)
        {
            // Opens a connection only for this call and disposes it after the nested call returns.
            using (var cn = mysql.NewCN(false))
            {
                return GetCurrentUsers(cn, ref devices);
            }
        }
        public static Dictionary<int, UserForQueue> GetCurrentDeviceUsers(MySqlConnection cn, int idDevice)
        {
            Dictionary<int, UserForQueue> users = new Dictionary<int, UserForQueue>();
            // Parameterized by idDevice. Rows are keyed by nUser, so if two rows share an nUser
            // the later one overwrites the earlier. Errors propagate to the caller.
            foreach (DataRow dr in mysql.FillDT(cn, "SELECT * FROM ts_devices_users WHERE idDevice = @idDevice;", idDevice).Rows)
            {
                UserForQueue user = new UserForQueue(dr);
                users[user.nUser] = user;
            }
            return users;
        }



        /// <summary>
        /// Takes the two dictionaries and extracts a list of actions to fix them
        /// </summary>
        /// <param name="devices">Devices for which this call things</param>
        /// <param name="current_users">dict of <IDevice, dict<IDUser, UserForQueue>> containing the current users state on each device</param>
        /// <param name="theorical_users">dict of <IDevice, dict<IDUser, CTS_User>> containing the theoric users state on each device</param>
        public static Dictionary<int, List<QueueAction>> CreateQueueActions(ref List<IA_Device> devices, Dictionary<int, Dictionary<int, UserForQueue>> current_users, Dictionary<int, Dictionary<int, CTS_User>> theorical_users)
        {
            // Only devices present, and non-null, in both dictionaries are compared; any other
            // device gets no entry at all. A device present in both with an empty current
            // dictionary still gets an InsertUser for every expected user. Devices whose list
            // comes out empty are also left out of the result.
            Dictionary<int, List<QueueAction>> foo = new Dictionary<int, List<QueueAction>>();

            foreach (IA_Device Device in devices)
            {
                if (theorical_users.ContainsKey(Device.idDevice) &&
                    (theorical_users[Device.idDevice] != null) &&
                    current_users.ContainsKey(Device.idDevice) &&
                    (current_users[Device.idDevice] != null)
                    )
                {
                    List<QueueAction> DeviceActions = CreateDeviceQueueActions(Device, current_users[Device.idDevice], theorical_users[Device.idDevice]);
                    if (DeviceActions.Count > 0)
                        foo[Device.idDevice] = DeviceActions;
                }
            }

            return foo;
        }
        /// <summary>
        /// Takes the two dictionaries and extracts a list of actions to fix them
        /// </summary>
        /// <param name="device">Device for which this call things</param>
        /// <param name="current_users">dict of <IDUser, UserForQueue> containing the current users state on the device</param>
        /// <param name="theorical_users">dict of <IDUser, CTS_User> containing the theoric users state on the device</param>
        public static List<QueueAction> CreateDeviceQueueActions(IA_Device device, Dictionary<int, UserForQueue> current_users, Dictionary<int, CTS_User> theorical_users)
        {
            // Two passes. The first walks the users stored for the device: each one missing from
            // the expected set gets DeleteUser, and each one whose hashes differ gets UpdateUser.
            // The second pass adds InsertUser for expected users not seen in the first. Example:
            // current {1, 2}, expected {2, 3} gives Delete 1, Update 2 only if its hashes differ,
            // then Insert 3. Deletes and updates always come before inserts.
            List<QueueAction> actions = new List<QueueAction>();
            List<int> target = new List<int>();

            // The biometric hash is compared only when the global personal-info shortcut is on and
            // the device is biometric; otherwise only the personal data hash decides.
            bool use_shortcut_biohash = tsglobal.Iapp.shortcut_PersonalInfo_use && device.isBiometric;
            /* I concern on users that a) don't have data update (IE they aren't in the device anymore) and b) have data updates (IE they are still in the device) */
            foreach (KeyValuePair<int, UserForQueue> current_user in current_users)
            {
                target.Add(current_user.Key);

                // If user should be here
                if (theorical_users.ContainsKey(current_user.Key))
                {
                    // Get them both. For easier to read code (imho)
                    UserForQueue curr = current_user.Value;
                    CTS_User theo = theorical_users[current_user.Key];

                    // curr is the user inside the device, theo is the one inside the DB
                    // we compare the hash of their personal data, and if i have personalinfo in the config use the hash of the bio payload
                    if (curr.data_hash != theo.UserHash || (use_shortcut_biohash && theo.BioHash != null && curr.bio_hash != theo.BioHash))
                        actions.Add(new QueueAction(device.idDevice, current_user.Key, QueueActionType.UpdateUser));
                }
                // It should no longer be here
                else
                    actions.Add(new QueueAction(device.idDevice, current_user.Key, QueueActionType.DeleteUser));
            }

            /* I concern on users that are available in the "Master Table" but that are not enabled for this device, thus I should insert them */
            foreach (KeyValuePair<int, CTS_User> theorical_user in theorical_users)
            {
                // If user should be here but is not here
                if (!target.Contains(theorical_user.Key))
                {
                    // I insert him
                    actions.Add(new QueueAction(device.idDevice, theorical_user.Key, QueueActionType.InsertUser));
                }
            }

            /* Done. Time to return this map */

            return actions;
        }
        #endregion
    }

    /// <summary>
    /// Holds one result row per distinct user id; drows maps a user id to that user's index in
    /// rows, which SetValue uses for direct access.
    /// </summary>
    public class dev_userCmd_result
    {
        public List<device_cmd_result_row> rows;
        Edevice_command _command;
        Dictionary<int, int> drows;

        public Edevice_command command { get { return this._command; } }

        /// <summary>
        /// Starts with no rows, so Success is true and every count is zero until rows are added.
        /// </summary>
        public dev_userCmd_result(Edevice_command command)
        {
            this._command = command;
            this.rows = new List<device_cmd_result_row>();
            this.drows = new Dictionary<int, int>();
        }

        public dev_userCmd_result(Edevice_command command, List<CTS_User> users)
        {
            this._command = command;
            this.rows = new List<device_cmd_result_row>();
            this.drows = new Dictionary<int, int>();
            if (users.Count > 0)
            {
                for (int i = 0; i < users.Count; i++)
                {
                    // Duplicate user ids keep only the first; drows keeps the index of the
                    // user's row in rows.
                    if (!this.drows.ContainsKey(users[i].idUser))
                    {
                        // The first occurrence of a user id creates the row; later duplicates are
                        // skipped, so rows may be shorter than users.
                        this.rows.Add(new device_cmd_result_row(command, users[i].idUser));
                        this.drows.Add(users[i].idUser, this.rows.Count - 1);
                    }
                }
            }
        }

        /// <summary>
        /// returns how many commands went successfully
        /// </summary>
        public int CountSuccess
        {
            get
            {
                // Example for five rows with three success, one failed and one undefined:
                // CountSuccess 3, CountFailed 1, CountSkipped 1, CountTotalFailed 2, Success
                // false.
                return this.rows.Where(x => x.result == e_device_cmd_result.success).Count();
            }
        }
        /// <summary>
        /// returns how many commands failed (not skipped)
        /// </summary>
        public int CountFailed
        {
            get
            {
                return this.rows.Where(x => x.result == e_device_cmd_result.failed).Count();
            }
        }
        /// <summary>
        /// return the total of failed + skipped
        /// </summary>
        public int CountTotalFailed
        {
            get
            {
                // Counts every row not marked success, so undefined (skipped) rows are included
                // along with failed ones.
                return this.rows.Where(x => x.result != e_device_cmd_result.success).Count();
            }
        }
        public int CountSkipped
        {
            get
            {
                // Rows never given a result stay undefined, so this counts the users no SetValue
                // call reached.
                return this.rows.Where(x => x.result == e_device_cmd_result.undefined).Count();
            }
        }

        public void SetSuccess(CTS_User user)
        {
            SetValue(user, e_device_cmd_result.success);
        }
        public void SetFailed(CTS_User user)
        {
            SetValue(user, e_device_cmd_result.failed);
        }
        /// <summary>
        /// A null user or id 0 is ignored. An id with no row throws KeyNotFoundException from
        /// drows, which the catch swallows. Calling twice for the same user keeps the last state.
        /// </summary>
        public void SetValue(CTS_User user, e_device_cmd_result state)
        {
            if (user == null || user.idUser == 0)
                return;

            try
            {
                this.rows[this.drows[user.idUser]].result = state;
            }
            catch
            {
                //user was in excludes, shouldn't return an error here
                return;
            }
        }
        /// <summary>
        /// returns true if all the commands were successes
        /// </summary>
        public bool Success
        {
            get
            {
                // True when rows is empty, since 0 equals 0.
                return this.rows.Where(x => x.result == e_device_cmd_result.success).Count() == this.rows.Count();
            }
        }

    }
    /// <summary>
    /// One user's outcome for a command; result starts undefined, which the counts treat as
    /// skipped.
    /// </summary>
    public class device_cmd_result_row
    {
        public int id;
        Edevice_command _command;
        public e_device_cmd_result result;
        public object[] data;

        public Edevice_command command { get { return this._command; } }

        public device_cmd_result_row(Edevice_command command, int id)
        {
            this._command = command;
            this.id = id;
            this.result = e_device_cmd_result.undefined;
        }
    }

    /// <summary>
    /// Controller to control BackgroundWorkers stuff (mainly for cancelling)
    /// </summary>
    public class BGW_controller
    {
        /// <summary>
        /// May be null, so device code can run without a worker: CancellationPending then reads
        /// false and ReportProgress does nothing.
        /// </summary>
        private BackgroundWorker bgw;

        public BGW_controller(BackgroundWorker bgw)
        {
            this.bgw = bgw;
        }

        public bool CancellationPending
        {
            get { return bgw != null && bgw.CancellationPending; }
        }

        public void ReportProgress(int percentProgress, Object userState)
        {
            if (bgw == null)
                return;

            // BackgroundWorker.ReportProgress throws InvalidOperationException if the worker's
            // WorkerReportsProgress is false.
            bgw.ReportProgress(percentProgress, userState);
        }


    }

    #region CLASSES
    /// <summary>
    /// One device row from ts_devices, with network checks, status events and the ts_devices_queue
    /// claim. FromDR picks the subclass to build from the type's family.
    /// </summary>
    public class TS_Device : IAreaTreeObject
    {
        #region ReadAreaTreeOBject Implementation
        int IAreaTreeObject.id
        {
            get { return idDevice; }
        }

        string IAreaTreeObject.name
        {
            get { return devName; }
        }

        string IAreaTreeObject.shortname
        {
            get
            {
                // Names up to 22 characters are returned whole; longer ones are cut to 20
                // characters plus "..", so the result is never longer than 22. A 30-character name
                // becomes its first 20 characters followed by "..".
                if (devName.Length <= 22)
                    return devName;
                return devName.Substring(0, 20) + "..";
            }
        }

        public AreaTreeObjectType object_type
        {
            get { return AreaTreeObjectType.device; }
        }

        int IAreaTreeObject.parent_id
        {
            get { return idArea; }
        }

        bool IAreaTreeObject.enabled
        {
            get { return Enabled; }
        }
        #endregion


        public int idDevice { get; set; }

        /// <summary>IA_Device.id: the device's id in the area tree.</summary>
        public int id { get { return idDevice; } }
        
        public int idArea { get; set; }
        
        public int devNum { get; set; }
        
        public string devName { get; set; }
        
        public ts_devices devType { get; set; }
        
        public string devKey { get; set; }
        
        public ts_connection_mode connType { get; set; }

        public string addr { get; set; }

        private int _port;
        /// <summary>
        /// A stored value of 0 or less falls back to devices_default_ports for the current devType.
        /// The setter only stores, which is why the constructors can assign 0 before devType is
        /// known.
        /// </summary>
        public int Port
        {
            get
            {
                //if port is not set (i.e. 0) then use the default port for that device
                if (this._port > 0)
                    return this._port;
                else
                    return devices_shared.devices_default_ports[this.devType];
            }
            set { this._port = value; }
        }

        public int COM_port { get; set; }
        
        public int COM_baudrate { get; set; }
        
        public int workMode { get; set; }
        
        public string masterPC { get; set; }
        public TS_Device_info info { get; set; }
        public bool Enabled { get; set; }

        private String _Serial;
        /// <summary>
        /// The getter checks devType when read, so only LLKM devices expose the stored serial;
        /// every other type reads "0" whatever was assigned.
        /// </summary>
        public String Serial
        {
            get
            {
                if (devices_shared.devList_LLKM.Contains(devType))
                    return _Serial;
                return "0";
            }
            set
            {
                _Serial = value;
            }
        }

        /// <summary>
        /// Virtual, so subclasses can change it. The base list names the same nine types for which
        /// SupportedBioTypes returns a non-empty list.
        /// </summary>
        public virtual bool isBiometric
        {
            get
            {
                switch (this.devType)
                {
                    case ts_devices.i985:
                    case ts_devices.xFace380:
                    case ts_devices.xFace103:
                    case ts_devices.i955:
                    case ts_devices.M6:
                    case ts_devices.M6P:
                    case ts_devices.iRIS170:
                    case ts_devices.M6XP:
                    case ts_devices.M8P:
                        return true;
                    default:
                        return false;
                }
            }
        }
        public List<bioType> SupportedBioTypes
        {
            get
            {
                // A new list is built on every read, so callers may change it freely; unlisted
                // types get an empty list.
                List<bioType> ret = new List<bioType>();
                switch (this.devType)
                {
                    case ts_devices.i955:
                        ret.Add(bioType.AV_FP);
                        break;
                    case ts_devices.i985:
                    case ts_devices.M8P:
                        ret.Add(bioType.ZK_FP);
                        break;
                    case ts_devices.xFace380:
                        ret.Add(bioType.ZK_Face);
                        break;
                    case ts_devices.xFace103:
                        ret.Add(bioType.ZK_Face);
                        ret.Add(bioType.ZK_FP);
                        break;
                    case ts_devices.M6:
                    case ts_devices.M6P:
                        ret.Add(bioType.AV_FP);
                        break;
                    case ts_devices.M6XP:
                        ret.Add(bioType.AV_FP);
                        ret.Add(bioType.AVCOM_FP);
                        break;
                    case ts_devices.iRIS170:
                        ret.Add(bioType.CMI_Iris);
                        ret.Add(bioType.CMI_Face);
                        break;
                }
                return ret;
            }
        }

        public device_direction direction
        {
            get
            {
                // The work mode is padded to three digits and the third character is taken as the
                // direction. workMode 12 becomes "012" and gives 2; workMode 5 becomes "005" and
                // gives 5. For four or more digits it is still the third character, so 1234 gives
                // 3.
                return (device_direction)workMode.ToString().PadLeft(3, '0').Substring(2, 1).ToString().ToInt();
            }
        }

        public string devicename_for_log
        {
            get
            {
                return string.Format("{0} [{1}] (idDevice={2})", devName, devNum, idDevice);
            }
        }


        #region Constructors

        /// <summary>
        /// Defaults used before any row is read: COM port 3 at 9600 baud, enabled, no area, and
        /// undefined type and connection mode.
        /// </summary>
        public TS_Device()
        {
            this.idDevice = 0;
            this.idArea = 0;
            this.devNum = 0;
            this.devName = "";
            this.devType = ts_devices.undefined;
            this.devKey = "";
            this.connType = ts_connection_mode.undefined;
            this.addr = "";
            this.Port = 0;
            this.COM_port = 3;
            this.COM_baudrate = 9600;
            this.workMode = 0;
            this.masterPC = "";
            this.info = null;
            this.Enabled = true;
            this.Serial = "0";
        }

        /// <summary>
        /// Runs the default constructor first, so unset fields keep those defaults. Only tsa_id is
        /// null-checked (null gives area 0); a null in any other integer or boolean column makes
        /// Field&lt;T&gt; throw. The serial is stored for every type, but only LLKM types expose
        /// it.
        /// </summary>
        public TS_Device(DataRow dr) : this()
        {
            this.idDevice = dr.Field<Int32>("idDevice");
            this.idArea = common.IsDBNullOrNothing(dr["tsa_id"]) ? 0 : dr.Field<Int32>("tsa_id");
            this.devNum = dr.Field<Int32>("devNum");
            this.devName = dr.Field<String>("devName");
            this.devType = dr.Field<ts_devices>("devType");
            this.devKey = dr.Field<String>("devKey");
            this.connType = dr.Field<ts_connection_mode>("connType");
            this.addr = dr.Field<String>("addr");
            this.Port = dr.Field<Int32>("port");
            this.COM_port = dr.Field<Int32>("COM_port");
            this.COM_baudrate = dr.Field<Int32>("COM_baudrate");
            this.workMode = dr.Field<Int32>("workMode");
            this.masterPC = dr.Field<String>("masterPC");
            this.Serial = dr.Field<String>("serial");
            this.Enabled = dr.Field<Boolean>("enabled");
        }
        #endregion

        #region network checks
        /// <summary>
        /// Any exception from the ping, such as an empty or unresolvable address, becomes null,
        /// which callers treat as unreachable.
        /// </summary>
        private PingReply Ping(int timeout = 500)
        {
            try
            {
                System.Net.NetworkInformation.Ping pinger = new System.Net.NetworkInformation.Ping();
                return pinger.Send(addr, timeout);
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// Only LAN devices with a non-empty address and a TCP or UDP default protocol are checked.
        /// The check is an ICMP ping of the host; the port number is not used. The protocol lookup
        /// is outside any try, so a type with no default protocol throws.
        /// </summary>
        public bool CheckNetPort(int timeout = 500)
        {
            if (connType == ts_connection_mode.lan && addr.Length > 0)
            {
                PingReply reply;
                switch (devices_shared.devices_default_protocol[devType])
                {
                    case ts_connection_protocol.tcp:
                    case ts_connection_protocol.udp:
                        reply = Ping(timeout);
                        return reply != null && reply.Status == IPStatus.Success;
                    default:
                        return false;
                }
            }
            return false;
        }

        /// <summary>
        /// Non-LAN devices, such as serial ones, are assumed reachable without any check. A LAN
        /// device with an empty address fails inside Ping and so reads as unreachable.
        /// </summary>
        public bool reachable(int timeout = 500)
        {
            if (connType == ts_connection_mode.lan)
            {
                PingReply reply = Ping(timeout);
                return reply != null && reply.Status == IPStatus.Success;
            }
            return true;
        }
        #endregion

        #region pseudo static methods
        public static DataRow GetDR(int device_id, MySqlConnection conn)
        {
            // The id is an int formatted into the SQL text. The returned row belongs to a filled
            // DataTable, so it stays readable after the connection closes. No match gives null.
            DataTable res = mysql.FillDT(string.Format("SELECT * FROM ts_devices WHERE idDevice = {0} LIMIT 1", device_id), conn);
            if (res.Rows.Count > 0)
                return res.Rows[0];
            return null;
        }

        public static DataRow GetDR(int device_id)
        {
            using (MySqlConnection cn = mysql.NewCN(false))
            {
                return GetDR(device_id, cn);
            }
        }
         
        /// <summary>
        /// An unknown id makes GetDR return null, and FromDR then returns null, so callers get null
        /// rather than an exception.
        /// </summary>
        public static IA_Device FromID(int device_id, MySqlConnection conn)
        {
            try
            {
                return FromDR(GetDR(device_id, conn));
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public static IA_Device FromID(int device_id)
        {
            using (MySqlConnection cn = mysql.NewCN(false))
            {
                return FromID(device_id, cn);
            }
        }

        /// <summary>
        /// The families are tested in the same order as SDK_Name. Both old and new AV types build
        /// AVOld_Device. A type in no list, undefined included, throws NotImplementedException; a
        /// null row gives null.
        /// </summary>
        public static IA_Device FromDR(DataRow dev_dr)
        {
            if (dev_dr != null)
            {
                var device_type = dev_dr.Field<ts_devices>("devType");
                if (devices_shared.devList_ZK.Contains(device_type))
                {
                    return new ZK_Device(dev_dr);
                }
                else if (devices_shared.devList_AV.Contains(device_type))
                {
                    return new AVOld_Device(dev_dr);
                }
                else if (devices_shared.devList_AVCom.Contains(device_type))
                {
                    return new AVCom_Device(dev_dr);
                }
                else if (devices_shared.devList_CV.Contains(device_type))
                {
                    return new CV_Device(dev_dr);
                }
                else if (devices_shared.devList_CMI.Contains(device_type))
                {
                    return new CMI_Device(dev_dr);
                }
                else if (devices_shared.devList_LLKM.Contains(device_type))
                {
                    return new LLKM_Device(dev_dr);
                }
                else
                    throw new NotImplementedException();
            }
            return null;
        }
        #endregion

        #region event handlers for this class
        public event EventHandler<DeviceMessageEventArgs> ReportStatus;

        /// <summary>
        /// The status is passed to DeviceMessageEventArgs as a plain object, so it becomes data[0]
        /// with content type data, and a non-null message is appended at data[1]. A call with one
        /// string argument binds to this overload, not the params one.
        /// </summary>
        public virtual void EReportStatus(DeviceStatusReport status, String message = null)
        {
            if (ReportStatus != null)
            {
                DeviceMessageEventArgs e = new DeviceMessageEventArgs(status);
                if (message != null)
                    e.data.Add(message);
                Invoker(ReportStatus, e);
            }
        }
        /// <summary>
        /// Every extra argument is appended after the status in data, in call order; with none,
        /// data holds only the status.
        /// </summary>
        public virtual void EReportStatus(DeviceStatusReport status, params object[] pdata)
        {
            if (ReportStatus != null)
            {
                DeviceMessageEventArgs e = new DeviceMessageEventArgs(status);
                foreach (object o in pdata)
                    e.data.Add(o);
                Invoker(ReportStatus, e);
            }
        }
        /// <summary>
        /// Each subscriber is handled separately. A target implementing ISynchronizeInvoke, such as
        /// a UI control, that needs invoking gets the call queued through BeginInvoke on its own
        /// thread and does not wait. All others run at once on the calling thread through
        /// DynamicInvoke, where a handler exception arrives wrapped in TargetInvocationException
        /// and the remaining subscribers are not called.
        /// </summary>
        private void Invoker(MulticastDelegate Event, EventArgs e)
        {
            foreach (var sub in Event.GetInvocationList())
            {
                System.ComponentModel.ISynchronizeInvoke target = sub.Target as System.ComponentModel.ISynchronizeInvoke;
                if (target == null || !target.InvokeRequired)
                    sub.DynamicInvoke(this, e);
                else
                    target.BeginInvoke(sub, new object[] { this, e });
            }
        }

        #endregion

        #region device queue methods
        /// <summary>
        /// Check if there are pending device queues on this device (returns true if queue is not pending = free)
        /// </summary>
        /// <param name="cn"></param>
        /// <param name="OccupaSeLibero">If true, insert a queue row with DeviceBusy if it's not busy</param>
        /// <param name="action"></param>
        /// <returns></returns>
        public bool CheckQueue(MySqlConnection cn, bool OccupaSeLibero = false, string action = "DeviceBusy")
        {
            // Returns true when the device is free. No queue row means free. A row more than one
            // minute old counts as abandoned, so it is deleted and the device counts as free. A
            // newer row means busy. Example: a row 30 seconds old gives false; one 90 seconds old
            // is deleted and gives true. Any exception is logged and read as busy.
            bool ret = false;
            bool delQ = false;
            try
            {
                const string query = "SELECT q.time FROM ts_devices d INNER JOIN ts_devices_queue q ON d.idDevice = q.idDevice WHERE d.idDevice = @idDevice";
                object qRes = mysql.Scalar(cn, query, idDevice);

                if (qRes != null)
                {
                    // elimino la coda se è stata messa da piu di 1 minuto
                    if (DateTime.Parse(qRes.ToString()) < DateTime.Now.AddMinutes(-1))
                    {
                        ret = true;
                        delQ = true;
                    }
                }
                else
                    ret = true;

                if (delQ)
                    DeleteQueue(cn);

                // When the device is free and the caller asked to occupy it, a row is inserted at
                // once so later callers see it busy; the inserted action is always "DeviceBusy".
                if (OccupaSeLibero && ret)
                    StartQueue(cn, "DeviceBusy");

            }
            catch (Exception ex)
            {
                tsglobal.WriteLog("Ex[Device->CheckQueue]: " + ex.Message, true);
                ret = false;
            }

            return ret;
        }
        public bool CheckQueue(bool OccupaSeLibero = false, string action = "DeviceBusy")
        {
            using (MySqlConnection cn = mysql.NewCN(false))
            {
                return CheckQueue(cn, OccupaSeLibero, action);
            }
        }

        public bool StartQueue(MySqlConnection cn, string action = "DeviceBusy")
        {
            // The source column records this PC's token with ".ADMIN" appended. The values are
            // given in the order their placeholders appear.
            return mysql.Execute(cn, "INSERT INTO ts_devices_queue (idDevice, source, action) VALUES (@idDevice, @TOKEN_USER, @AZIONE)", idDevice, tsglobal.Iapp.PCTOKEN + ".ADMIN", action);
        }
        public bool StartQueue(string action = "DeviceBusy")
        {
            using (MySqlConnection cn = mysql.NewCN(false))
            {
                return StartQueue(cn, action);
            }
        }

        public void DeleteQueue(MySqlConnection cn)
        {
            // Removes every queue row for this device, releasing it for the next CheckQueue.
            mysql.Execute(cn, "DELETE From ts_devices_queue WHERE idDevice = @idDevice", idDevice);
        }
        public void DeleteQueue()
        {
            using (MySqlConnection cn = mysql.NewCN(false))
            {
                DeleteQueue(cn);
            }
        }

        public void UpdateQueue(MySqlConnection cn, string action = "")
        {
            // Setting time to NOW() restarts CheckQueue's one-minute window, so calling this
            // during a long job keeps the row from being treated as abandoned. Values are passed
            // in placeholder order, action before device id.
            string sql = "UPDATE ts_devices_queue SET action = @action, time = NOW() WHERE idDevice = @idDev";
            if (!mysql.Execute(cn, sql, action, idDevice))
                Console.WriteLine(string.Format("Device->UpdateQueue[id={0}][query={1}]: Query Fallita", idDevice, sql));
        }
        public void UpdateQueue(string action = "")
        {
            using (MySqlConnection cn = mysql.NewCN(false))
            {
                UpdateQueue(cn, action);
            }
        }
        #endregion
        /// <summary>
        /// MemberwiseClone is shallow: the clone shares the same info object and copies the
        /// ReportStatus subscriber list, so events it raises reach the original's subscribers too.
        /// </summary>
        public IA_Device Clone()
        {
            return (IA_Device)this.MemberwiseClone();
        }
    }
    /// <summary>
    /// Details reported by a device: vendor, model, serial and firmware strings, plus record,
    /// fingerprint and user counts.
    /// </summary>
    public class TS_Device_info
    {
        public string strVendor;
        public string strmodello;
        public string strserial;
        public string strFW;
        public string StrUtenti;

        public int iRec;
        public int iFP;
        public int iUsers;

        public ts_devices type;

        public TS_Device_info()
        {
            init();
        }
        public TS_Device_info(ts_devices type)
        {
            // init resets type to undefined, so the type must be assigned after it, as done here.
            init();
            this.type = type;
        }

        private void init()
        {
            this.strVendor = "";
            this.strmodello = "";
            this.strserial = "";
            this.strFW = "";
            this.StrUtenti = "";

            this.iRec = 0;
            this.iFP = 0;
            this.iUsers = 0;

            this.type = ts_devices.undefined;
        }

        public String model
        {
            get
            {
                // A name in devices_names for this type takes priority; otherwise the trimmed
                // model reported by the device is used, which is an empty string when nothing was
                // reported.
                if (devices_shared.devices_names.ContainsKey((int)type))
                    return devices_shared.devices_names[(int)type];
                else
                    return this.strmodello.Trim();
            }
        }
    }
    #endregion

    #region Event Arg classes
    /// <summary>
    /// Class that derives EventArgs used to carry message data about the event of DeviceStatus Report.
    /// </summary>
    public class DeviceMessageEventArgs : EventArgs
    {
        public DeviceMessageContent msgContent;
        public List<Object> data;

        /// <summary>
        /// A single string argument binds to the String constructor instead, giving text content;
        /// any other values, including one enum, go here as data.
        /// </summary>
        public DeviceMessageEventArgs(params Object[] pdata)
        {
            this.msgContent = DeviceMessageContent.data;
            this.data = pdata.ToList();
        }
        /// <summary>
        /// Content type chosen by the caller; the extra values go into data in order.
        /// </summary>
        public DeviceMessageEventArgs(DeviceMessageContent _msgContent, params Object[] pdata)
        {
            this.msgContent = _msgContent;
            this.data = pdata.ToList();
        }
        public DeviceMessageEventArgs(String message)
        {
            this.msgContent = DeviceMessageContent.text;
            this.data = new List<object>() { message };
        }
    }
    #endregion
}
