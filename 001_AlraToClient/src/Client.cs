/*
 * Declares the event callback signatures, the fixed-size record layouts used for marshaling and
 * the client contract a caller uses to drive a device. A caller subscribes to the IClient events,
 * then calls its methods for users, faces, cards, logs, configuration, schedules, firmware and
 * database transfers. Connect and StartCapture are declared only on IFMXClient, so an IClient
 * reference alone cannot open a connection by IP address or start a capture. The structs have no
 * behaviour. Their field order and MarshalAs sizes fix the byte layout that the marshaller
 * produces, so both sides of that memory must agree on them.
 */
using AlraTo.API;
using AlraTo.Client.Entities;
using AlraTo.Client.Events;
using AlraTo.Client.Utils;
using AlraTo.Client.Utils.Exceptions;
using AlraTo.Client.Entities.BLO;
using AlraTo.Client.Enums;
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.Drawing;
using AlraTo.Client.Entities.Access;
using AlraTo.Client.Network;

namespace AlraTo.Client
{
    #region delegate
    /// <summary>
    /// Each delegate below is the signature of an IClient event. Each takes a single argument and
    /// returns void, so a handler has no return path to the code that raises the event.
    /// </summary>
    public delegate void AccessEventLogEventHandler(AccessEventLogEventArgs eventLogEventArgs);

    public delegate void DeviceEventLogEventHandler(DeviceEventLogEventArgs eventLogEventArgs);

    public delegate void DeviceStatusEventHandler(DeviceStatusEventArgs deviceStatusEventArgs);

    public delegate void DisconnectedEventHandler(DisconnectedEventArgs disconnectedEventArgs);

    /// <summary>
    /// The database trio matches the firmware trio below. Progress arrives as an int, completion as
    /// a string, and failure as the Exception itself rather than wrapped in event args.
    /// </summary>
    public delegate void DbUploadCompletedEventHandler(string uploadCompletedEventArgs);

    public delegate void DbUploadErrorEventHandler(Exception error);

    public delegate void DbUploadStatusEventHandler(int progressStatusEventArgs);

    public delegate void DoorStatusEventHandler(DoorStatusEventArgs doorStatusEventArgs);

    public delegate void FwUploadCompletedEventHandler(string uploadCompletedEventArgs);

    public delegate void FwUploadErrorEventHandler(Exception error);

    public delegate void FwUploadStatusEventHandler(int progressStatusEventArgs);

    /// <summary>
    /// Receives the managed DiscoveryMessage type, not the DISCOVERY_MSG struct declared below.
    /// </summary>
    public delegate void DiscoveryEventHandler(DiscoveryMessage searchData);
    #endregion

    #region Structures

    /// <summary>
    /// Has no access modifier, so it is internal like the other structs. Its four ints, in
    /// declaration order, make a 16-byte block.
    /// </summary>
    struct DOOR_STATUS_DATA
    {
        public int tamper;
        public int relay;
        public int rte;
        public int doorstatus;
    };

    /// <summary>
    /// Structs here get the default sequential layout and Ansi character set. Each ByValTStr field
    /// is therefore an inline buffer of SizeConst bytes holding at most SizeConst - 1 characters
    /// plus the terminating null. For example, code keeps up to 32 characters and card keeps up to
    /// 16.
    /// </summary>
    internal struct USR_INFO
    {
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 33)]
        public String code;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 129)]
        public String name;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 17)]
        public String card;
        public int active;
        public int cardType;
        public int subId;
        public int timeCreated;
        public int timeExpired;
    }

    /// <summary>
    /// structUsrInfo is always marshaled at its full 1024 entries. The array length therefore says
    /// nothing about how many entries hold data; that is what the separate count field is for.
    /// </summary>
    internal struct USR_INFO_COLLECTION
    {
        public int count;
        /// <summary>
        /// U1 makes HasMore one byte. Without it, a bool field in a struct is marshaled as a
        /// four-byte Win32 BOOL, which would shift structUsrInfo.
        /// </summary>
        [MarshalAs(UnmanagedType.U1)]
        public bool HasMore;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 1024)]
        public USR_INFO[] structUsrInfo;
    }

    internal struct DUPLICATE_UUID_DATA
    {
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 33)]
        public String _dupUUID;
    }

    internal struct FIRMWARE_UPLOAD_DATA
    {
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 101)]
        public string fwFilePath;
    }

    /// <summary>
    /// The layout differs from USR_INFO_COLLECTION: the array comes first, followed by count and
    /// HasMore. The two collections are not interchangeable even apart from their element types.
    /// </summary>
    internal struct FACE_DATA_COLLECTION
    {
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 5)]
        public FACE_DATA[] faces;
        public int count;
        [MarshalAs(UnmanagedType.U1)]
        public bool HasMore;
    }

    /// <summary>
    /// Worked layout: the 33-byte userUUID is padded by 3 bytes, so subId sits at offset 36.
    /// faceFeature starts at 72 and ends at 8265. The strings and reserved run to 8452, where page
    /// lands already 4-aligned, giving 8460 bytes per element. Five elements in
    /// FACE_DATA_COLLECTION come to 42300 bytes before count.
    /// </summary>
    internal struct FACE_DATA
    {
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 33)]
        public string userUUID;
        public int subId;
        public int faceEyeWidth;
        public int faceFeatureSize;
        public float faceFrontalScore;
        public int faceLeftEyeX;
        public int faceRightEyeX;
        public float faceRoll;
        public float faceScore;
        public int faceLEDState;

        /// <summary>
        /// 8193 bytes is one byte more than twice FEATURE_DATA's 4096. Resizing it moves every
        /// field after it and can add padding before page.
        /// </summary>
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 8193)]
        public byte[] faceFeature;

        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 101)]
        public string imagePath;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 41)]
        public string insertTime;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 41)]
        public string updateTime;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 4)]
        public byte[] reserved;
        public int page;
        public int pageSize;
    }

    internal struct FEATURE_DATA
    {
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 4096)]
        public byte[] value;
    }

    internal struct ECHO_DATA
    {
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 256)]
        public byte[] value;
    }

    /// <summary>
    /// Every string size comes from a DISCOVERY_SIZE member. These must be compile-time constants,
    /// because attribute arguments must be. Changing one moves every later field.
    /// </summary>
    internal struct DISCOVERY_MSG
    {
        public byte cmd;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = DISCOVERY_SIZE.DISCOVERY_STRING_32)]
        public String mac;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = DISCOVERY_SIZE.DISCOVERY_STRING_6)]
        public String dhcp;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = DISCOVERY_SIZE.DISCOVERY_STRING_16)]
        public String if_name;


        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = DISCOVERY_SIZE.DISCOVERY_STRING_32)]
        public String ip;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = DISCOVERY_SIZE.DISCOVERY_STRING_32)]
        public String gw;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = DISCOVERY_SIZE.DISCOVERY_STRING_32)]
        public String subnet;

        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = DISCOVERY_SIZE.DISCOVERY_STRING_32)]
        public String model;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = DISCOVERY_SIZE.DISCOVERY_STRING_16)]
        public String fw_ver;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = DISCOVERY_SIZE.DISCOVERY_STRING_16)]
        public String device_id;

        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = DISCOVERY_SIZE.DISCOVERY_STRING_16)]
        public String kernel_ver;

        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = DISCOVERY_SIZE.DISCOVERY_STRING_16)]
        public String hw_ver;

        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = DISCOVERY_SIZE.DISCOVERY_STRING_16)]
        public String boot_ver;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = DISCOVERY_SIZE.DISCOVERY_STRING_16)]
        public String root_ver;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = DISCOVERY_SIZE.DISCOVERY_STRING_16)]
        public String recovery_ver;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = DISCOVERY_SIZE.DISCOVERY_STRING_16)]
        public String app_ver;

        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = DISCOVERY_SIZE.DISCOVERY_STRING_32)]
        public String site;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = DISCOVERY_SIZE.DISCOVERY_STRING_64)]
        public String ota_ver;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = DISCOVERY_SIZE.DISCOVERY_STRING_4)]
        public String fpga_fps;

        /// <summary>
        /// tmplate is a raw byte buffer, not a string. The marshaller adds no terminator and does
        /// no character conversion on its 613 bytes.
        /// </summary>
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 613)]
        public byte[] tmplate;

    };

    /// <summary>
    /// data and retData are pointer-sized, so the struct's size differs between 32-bit and 64-bit
    /// processes. Marshaling copies only the pointer values, not the memory they refer to.
    /// </summary>
    internal struct EVENT_MSG
    {
        public int cbSize;
        public int type;
        public int httpMethod;
        /// <summary>
        /// address and connectionUid are raw byte arrays rather than ByValTStr. Turning them into
        /// text is left to whoever reads them.
        /// </summary>
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 24)]
        public byte[] address;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 256)]
        public byte[] connectionUid;
        public IntPtr data;
        public IntPtr retData;
        public int ret;
    };

    /// <summary>
    /// With Ansi strings and only byte-sized fields, there is no padding. The record is 1 + 32 + 4
    /// + 32 + 955 = 1024 bytes.
    /// </summary>
    internal struct FILE_MSG_TYPE
    {
        public byte cmd;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 32)]
        public String mac;
        /// <summary>
        /// size is held as four raw bytes rather than an int, so the marshaller applies no byte
        /// order to it.
        /// </summary>
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 4)]
        public byte[] size;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 32)]
        public byte[] md5;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 955)]
        public byte[] file_name;
    };

    #endregion

    #region FMX interfaces

    /// <summary>
    /// The contract shared by all client kinds. ClientType tells an implementation apart at run
    /// time. Results come back either as return values or through the events listed first,
    /// depending on the operation.
    /// </summary>
    public interface IClient
    {
        event PreviewImageEventHandler onPreviewImage;

        event CaptureCompletedEventHandler onCaptureCompleted;

        event CaptureTimedOutEventHandler onCaptureTimedOut;

        event CaptureErrorEventHandler onCaptureError;

        event CardReadCompletedEventHandler onCardReadCompleted;

        event CardReadTimedOutEventHandler onCardReadTimedOut;

        event CardReadErrorEventHandler onCardReadError;

        event MatchDataEventHandler onMatchData;

        event MatchLogEventHandler onMatchLog;

        event AccessEventLogEventHandler onAccessEventLog;

        event DeviceEventLogEventHandler onDeviceEventLog;

        event DoorStatusEventHandler onDoorStatus;

        event DeviceStatusEventHandler onDeviceStatus;

        event FwUploadStatusEventHandler onFwUploadStatus;

        event FwUploadCompletedEventHandler onFwUploadCompleted;

        event FwUploadErrorEventHandler onFwUploadError;

        event DbUploadStatusEventHandler onDbUploadStatus;

        event DbUploadCompletedEventHandler onDbUploadCompleted;

        event DbUploadErrorEventHandler onDbUploadError;

        event DisconnectedEventHandler onDisconnected;

        event CALTANORExceptionEventHandler onCALTANORException;

        event PushCaptureDataEventHandler onPushCaptureData;

        event MatchResultEventHandler onMatchResult;

        event DiscoveryEventHandler onDiscoveryResult;

        /// <summary>
        /// IPAddress and SerialNumber have public setters. They can be changed independently of the
        /// values passed to IFMXClient.Connect.
        /// </summary>
        String IPAddress
        {
            get;
            set;
        }

        String SerialNumber
        {
            get;
            set;
        }

        /// <summary>
        /// These flags are plain get/set properties. TCPPreviewMode also has a SetTCPPreviewMode
        /// method below; both are declared, and how they relate depends on the implementation.
        /// </summary>
        bool RawData
        {
            get;
            set;
        }

        bool ImageData
        {
            get;
            set;
        }

        bool VerticalFlip
        {
            get;
            set;
        }

        bool YUVSub2Mode
        {
            get;
            set;
        }

        bool FaceYUVSub2Mode
        {
            get;
            set;
        }

        bool TCPPreviewMode
        {
            get;
            set;
        }

        bool PreviewData
        {
            get;
            set;
        }

        /// <summary>
        /// Disconnect and Close are declared separately. Callers should not assume either one
        /// implies the other.
        /// </summary>
        bool IsConnected();

        void Disconnect();

        void Close();

        void ChangeLoginPassword(String id, String pwd, String new_pwd);

        // for simple users 
        void AddUser(User usr);

        /// <summary>
        /// Users are added as a User object but deleted by uuid string alone.
        /// </summary>
        void DeleteUser(String uuid);

        // for advanced users
        void AddFace(Face face);

        void AddSubject(Subject subject);

        void AddUserInfo(UserInfo userinfo);

        void DeleteSubject(String subjectUID);

        void DeleteUserInfo(String userUID);

        void DeleteAllUsers();

        void DeleteFace(String faceUID, int subId);

        /// <summary>
        /// The bulk getters return lists. The single lookups below take either a uuid or a card
        /// value.
        /// </summary>
        List<UserInfo> GetAllUserInfo();

        List<Face> GetAllFaces();

        List<Face> GetFaces(String userUID);

        Subject GetSubject(String userUID);

        List<Subject> GetAllSubjects();

        UserInfo GetUserInfoByUUID(String uuid);
        List<UserSimple> GetAllUserList();
        UserInfo GetUserInfoByCard(String card);

        void UpdateFace(Face face);

        void UpdateSubject(Subject subject);

        void UpdateUserInfoByUUID(UserInfo userInfo);


        //  Card
        List<UserCard> GetUserCards(string uuid);
        /// <summary>
        /// Cards are keyed by user uuid. DeleteUserCards takes no card argument, only the uuid.
        /// </summary>
        void AddUserCards(string uuid, List<UserCard> data);
        void DeleteUserCards(string uuid);

        //  AuthPeriod
        UserAuthPeriod GetUserAuthPeriod(string uuid);
        /// <summary>
        /// Set and Update take identical parameters. from and to are passed as strings, not
        /// DateTime.
        /// </summary>
        void SetUserAuthPeriod(string uuid, string from, string to, bool used);
        void UpdateUserAuthPeriod(string uuid, string from, string to, bool used);
        void DeleteUserAuthPeriod(string uuid);

        DoorSensor CurDoorStatus();

        /// <summary>
        /// Both parameters are optional, so Relay() is the same as Relay(false, 0).
        /// </summary>
        void Relay(bool forced = false, int duration = 0);

        // for control capture and card reading
        void SetCameraMode(CameraMode mode);

        void SetTCPPreviewMode(bool on);

        /// <summary>
        /// StartCapture exists only on IFMXClient. StopCapture and IsCaptureStarted are declared
        /// here for every client.
        /// </summary>
        bool IsCaptureStarted();

        bool IsCardReadStarted();

        /// <summary>
        /// timeout is a double defaulting to -1, while StartCapture takes an int timeout with the
        /// same default.
        /// </summary>
        void StartReadCard(double timeout = -1);

        void StopCapture();

        void StopReadCard();

        void SetDeviceTime(String time);

        CameraMode GetCameraMode();

        void ClearAPBStatus(string uuid);

        void ClearAPBStatusAll();

        /// <summary>
        /// uuid defaults to an empty string, so callers can omit it for file kinds that need no
        /// user.
        /// </summary>
        byte[] LoadFileFromDevice(UploadFile index, string uuid = "");

        /// <summary>
        /// The 24-bit and 8-bit variants share one signature. Only the method chosen tells the
        /// implementation how to read the bytes.
        /// </summary>
        void SaveBMP24ImageToDevice(UMXImage index, byte[] image, int width, int height);

        void SaveBMP8ImageToDevice(UMXImage index, byte[] image, int width, int height);

        void SaveFileToDevice(UploadFile index, byte[] file, String uuid = "");

        void PowerOff();

        void Reboot();

        String IsExistTemplate(Subject subject);

        void MatchTemplate(EnrolTemplate irisTemplate, String uuid, String name, String seqUid);

        void DeleteLog(int logID);

        void DeleteLogs(int fromID, int toID);

        void DeleteAllLogs();

        Log GetLog(int logUID);

        List<Log> GetAllLogs();

        /// <summary>
        /// The GetLogs overloads select by ID range, by start date, by date range, or by event type
        /// plus date range. All dates are strings.
        /// </summary>
        List<Log> GetLogs(int fromID, int toID);

        List<Log> GetLogs(string fromDate);

        List<Log> GetLogs(String fromDate, String toDate);

        List<Log> GetLogs(LogEventType type, String fromDate, String toDate);

        Log GetLatestLog();

        List<Log> GetLatestLogs(int number);

        /// <summary>
        /// The GetLogCount overloads parallel GetLogs, except that there is no ID-range form.
        /// </summary>
        int GetLogCount();

        int GetLogCount(String fromDate, String toDate);

        int GetLogCount(LogEventType type, String fromDate, String toDate);

        /// <summary>
        /// Configuration is addressed by a title string. The typed getter and setter pairs leave it
        /// to the caller to use the type that matches each title.
        /// </summary>
        bool GetConfigBool(string title);

        float GetConfigFloat(string title);

        int GetConfigInt(string title);

        string GetConfigString(string title);

        void SetConfigBool(string title, bool value);

        void SetConfigFloat(string title, float value);

        void SetConfigInt(string title, int value);

        void SetConfigString(string title, string value);

        string GetVersion();

        string GetPrevVersion();

        int GetRecordVersion();

        /// <summary>
        /// Progress, completion and failure are reported through onFwUploadStatus,
        /// onFwUploadCompleted and onFwUploadError, declared above.
        /// </summary>
        void UploadFW(string filename, bool forceUpdate);

        void VacuumSerivce();

        void VacuumSerivceLog();

        Database GetDatabaseSize();

        Database GetDatabase();

        /// <summary>
        /// Its matching events are onDbUploadStatus, onDbUploadCompleted and onDbUploadError.
        /// </summary>
        void UploadDB(string filename);

        // usb device related methods:
        string[] GetUSBDeviceList();

        /// <summary>
        /// USB connection uses a port string from GetUSBDeviceList rather than the IP-based Connect
        /// on IFMXClient.
        /// </summary>
        bool IsUsbConnected();

        bool ConnectUSBDevice(string port);

        bool ReconnectUsbDevice();

        /// <summary>
        /// Both helpers take width, height and raw pixel bytes and differ only in the bit depth
        /// they assume.
        /// </summary>
        Bitmap CreateBitmapFrom24bppBmpImage(int Width, int Height, byte[] baryArr24bppBmp);

        Bitmap CreateBitmapFrom8bppBmpImage(int Width, int Height, byte[] baryArr8bppBmp);

        /// <summary>
        /// FMXServer 2.1 Access Schedule
        /// </summary>

        /// Schedule Time
        List<ScheduleTime> GetAccessScheduleTime(int id = -1, int idx = -1);
        /// <summary>
        /// Adds take a list while updates take a single item. This holds for schedule times,
        /// schedules and special days alike.
        /// </summary>
        void AddAccessScheduleTime(List<ScheduleTime> data);
        void UpdateAccessScheduleTime(ScheduleTime data);
        /// <summary>
        /// For deletion id is required and idx defaults to -1, whereas GetAccessScheduleTime makes
        /// both optional.
        /// </summary>
        void DeleteAccessScheduleTime(int id, int idx = -1);

        /// Schedule
        List<Schedule> GetAccessSchedule(int id = -1, int idx = -1);
        void AddAccessSchedule(List<Schedule> data);
        void UpdateAccessSchedule(Schedule data);
        void DeleteAccessSchedule(int id, int idx = -1);
        /// Special day
        List<SpecialDay> GetAccessSpecialdays();
        /// <summary>
        /// date defaults to an empty string. Both lookup and deletion can therefore be called with
        /// only the type and the uuid.
        /// </summary>
        List<SpecialDay> GetAccessSpecialday(Schedule_Type type, string uuid, string date="");
        void AddAccessSpecialday(List<SpecialDay> data);
        void UpdateAccessSpecialday(SpecialDay data);
        void DeleteAccessSpecialday(Schedule_Type type, string uuid, string date ="");

        /// Device schedule
        void UpdateDeviceSchedule(int schedule);
        void ClearAccessSchedule();

        /// <summary>
        /// Read-only. Callers cannot change the client kind through this contract.
        /// </summary>
        ClientType ClientType { get; }


        /// <summary>
        /// These are a duplicate methods for sample tools, used to simulation schedule functions on previous versions.
        /// </summary>
        List<ScheduleTime> GetAccessScheduleTime_Demo(int idx);
        void DeleteAccessScheduleTime_Demo(int idx);
        void DeleteAccessSchedule_Demo(int id, int idx);


        /// <summary>
        /// Discover device and get some specific informations
        /// </summary>
        void StartSearchDevice(string band = "");
        /// <summary>
        /// onDiscoveryResult is the only discovery event the interface declares.
        /// </summary>
        void StopSearchDevice();
    }

    /// <summary>
    /// Adds the IP connection methods and StartCapture to the shared contract.
    /// </summary>
    public interface IFMXClient : IClient
    {
        /// <summary>
        /// Every parameter after checkSNEnabled is optional. The three monitor flags default to
        /// true, true and false, and id and pwd default to empty strings.
        /// </summary>
        bool Connect(String ipAddress, String serialNumber, bool checkSNEnabled, bool matchMonitor = true, bool doorMonitor = true, bool heartBeat = false, int timeout = -1, String id = "", String pwd = "");
        /// <summary>
        /// Takes exactly the same parameters and defaults as Connect, so the two can be swapped at
        /// a call site without other changes.
        /// </summary>
        bool StealConnect(String ipAddress, String serialNumber, bool checkSNEnabled, bool matchMonitor = true, bool doorMonitor = true, bool heartBeat = false, int timeout = -1, String id = "", String pwd = "");

        /// <summary>
        /// The timeout is an int here, unlike the double used by StartReadCard.
        /// </summary>
        void StartCapture(int timeout = -1);
    }
    #endregion
}
