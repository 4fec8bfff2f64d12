using CKT_AV;
using CModule;
using CModule.Devices;
using CVIOACCESS_COM;
using MySql.Data.MySqlClient;
using System;
using System.Collections.Generic;
using tscore;
using tscore.Extensions;
using ToolKit;


namespace CModule.Devices
{
    #region enumerators and delegates
    /// <summary>
    /// Enumarator with all device status and activities for device reports
    /// </summary>
    public enum DeviceStatusReport
    {
        Undefinded,
        Connecting,
        Connected,
        Disconnecting,
        Disconnected,
        Canceling,
        Canceled,
        Completing,
        Completed,
        NotFound,
        ConnFailed,
        Error,

        WriteRecordsStart,
        WriteRecordsStep,
        GetRecordsStart,
        GetRecordsStep,
        GetUsersStart,
        GetUsersStep,
        GetUsersError,
        SetUsersStart,
        SetUsersStep,
        SetUsersBio,
        SetUsersUpdate,
        DelUsersStart,
        DelUsersStep,
        DelUsersUpdate,
        SendRecordsCount,
        SendUsersCount,
        DeviceOccupied,
        Waiting,
        /// <summary>Start of the writing of the synchronised users' state on the PC (data: the count).</summary>
        SyncData_User,

        QueueInfo = Waiting, ReSync = Connecting, Init = Connected, ConnectionError = ConnFailed,
        GetData_RecordStart = GetRecordsStart, GetData_Users = GetRecordsStep, GetData_RecordCompleted = WriteRecordsStart,
        SetData_Record = WriteRecordsStep, GetData_UserStart = GetUsersStart, GetData_UsersNext = GetUsersStep,
        SetData_RecordStart = SetUsersStart, SetData_User = SetUsersStep, DeleteData_Start = DelUsersStart,
        DeleteData_User = DelUsersStep, Disconnected_Device = Disconnected, ActionCompleted = Completed,
        WaitingForCancellation = Canceling, UserCancelled = Canceled, Report_Error = Error,
        SFTP_LowTransfer_Error = DeviceOccupied
    }
    /// <summary>
    /// Kind of content carried by a device message
    /// </summary>
    public enum DeviceMessageContent
    {
        text = 1,
        data = 2
    }
    /// <summary>
    /// Enumerator with all possibiliy of type of result for interaction with devices
    /// </summary>
    public enum e_device_cmd_result
    {
        undefined,
        success,
        failed,
        partial,
        other,
        uncompatible,
        incomplete
    }
    public enum device_direction
    {
        manual = 0,
        entrance,
        exit,
        open,
        auto
    }
    /// <summary>
    /// Enumerator of users sync status for each user - device association
    /// </summary>
    [Flags]
    public enum ESyncAction : short
    {
        /// <summary>
        /// User is sync
        /// </summary>
        None = 0,
        /// <summary>
        /// User need to be uploaded to device
        /// </summary>
        Upload = 1,
        /// <summary>
        /// User exists on the device and need to be downloaded
        /// </summary>
        Download = 2,
        /// <summary>
        /// User need to be uploaded on background to device
        /// </summary>
        BackgroundUpload = 4,
        /// <summary>
        /// User exists on the device and need to be downloaded on background
        /// </summary>
        BackgroundDownload = 8,

        DownloadData = Download, DownloadRecords = Download, UploadData = Upload, UploadUsers = Upload,
        /// <summary>SmartSync's background actions: clockings downloaded, users uploaded.</summary>
        ClockData = BackgroundDownload, UserData = BackgroundUpload
    }
    /// <summary>
    /// Represents the device communication status
    /// </summary>
    [Flags]
    public enum ESmartSyncState : int
    {
        /// <summary>
        /// Smart synchronization is off
        /// </summary>
        none = 0,
        /// <summary>
        /// Smart synchronization is on
        /// </summary>
        on = 1,
        /// <summary>
        /// Smart synchronization is starded and active
        /// </summary>
        active = 2,
        /// <summary>
        /// Smart synchronization is running and active and actively trying to open a connection
        /// </summary>
        running = 4,
        /// <summary>
        /// Smart synchronization runs on this PC (it holds the one-PC-at-a-time lock)
        /// </summary>
        Initialized = 8
    }
    /// <summary>
    /// Enumerator of all available device and application mode
    /// </summary>
    public enum ts_connection_mode
    {
        /// <summary>
        /// Underfined connection mode
        /// </summary>
        undefined = 0,
        /// <summary>
        /// Ethernet communication
        /// </summary>
        lan,
        /// <summary>
        /// USB communication
        /// </summary>
        usb_cable,
        /// <summary>
        /// RS232 communication
        /// </summary>
        rs232,
        /// <summary>
        /// RS485 communication
        /// </summary>
        rs485,
        /// <summary>
        /// USB drive communication
        /// </summary>
        usb_drive,
        offline,
        CloudConnect,
        Locale,

        LAN_Ethernet_Wifi = lan, TCP = lan, UDP = lan, USB_Disk_Pendrive = usb_drive, Serial_Rs232 = rs232, COM = rs232,
        Serial_Rs485 = rs485, Off_Line = offline
    }
    public enum ts_connection_protocol
    {
        undefined = 0,
        tcp,
        udp
    }
    /// <summary>
    /// Enumerator of all available devices
    /// </summary>
    public enum ts_devices
    {
        undefined = 0,
        i980,
        i985,
        xFace380,
        xFace103,
        i910,
        i955,
        M6,
        M3P,
        M6P,
        M3,
        iRIS170,
        M4P,
        QVisio,
        QVisioPro,
        M4XP,
        M6XP,
        M8P,
        DGUARD,
        faceStation2,
        faceLite,
        iDrive,
        iDrive_REST,
        SensorNet,
        iClock,
        SRDEXT485,
        SRD485,
        MP_1201,
        TS_IO8C,

        ZK_i980 = i980, ZK_i985 = i985, ZK_xFace_380 = xFace380, ZK_xFace_103 = xFace103, ZK_MF_M8 = M8P,
        AV_i910 = i910, AV_i955 = i955, AV_M6 = M6, AV_M3_PRO = M3P, AV_M6_PRO = M6P, AV_M4_PRO = M4P,
        AV_M4_XP = M4XP, AV_M6_XP = M6XP, CV_M3 = M3, CMI_iRis_170 = iRIS170
    }
    #endregion

    #region structs
    /// <summary>
    /// Result implementation for VIOComSocket class
    /// </summary>
    public struct Struct_AVComSocketResult
    {
        public bool result;
        public AVCom.MsgType msg;
    }
    #endregion

    /// <summary>
    /// Represents common interface with all device methods
    /// </summary>
    public interface IA_Device
    {
        #region properties
        int idDevice { get; set; }
        int idArea { get; set; }
        int devNum { get; set; }
        string devName { get; set; }
        ts_devices devType { get; set; }
        string devKey { get; set; }
        ts_connection_mode connType { get; set; }
        string addr { get; set; }
        int COM_port { get; set; }
        string devicename_for_log { get; }
        int workMode { get; set; }
        TS_Device_info info { get; set; }
        string Serial { get; set; }
        bool Enabled { get; set; }
        int Port { get; set; }
        bool isBiometric { get; }
        /// <summary>The device's id as an area-tree object (idDevice)</summary>
        int id { get; }
        #endregion

        #region methods
        bool CheckNetPort(int timeout = 500);
        bool Connect(bool ForceSyncClock = true, bool ping_device = true, int max_latency = 750);
        void Disconnect(DeviceStatusReport EventToRaise = DeviceStatusReport.Disconnected);

        bool OpenDoor();
        bool SyncClock();
        bool SyncClock(DateTime date_and_time);

        bool GetInfo();
        bool GetRecordsCount();

        bool DelRecords();

        List<tscore.CTS_User> GetUsers(ref bool Cancel);
        dev_userCmd_result SetUsers(List<CTS_User> users, ref bool StopCommand);
        dev_userCmd_result DelUsers(List<CTS_User> users, ref bool StopCommand);

        IA_Device Clone();

        #region biometrics
        List<bioInfo> GetBiometricData();
        List<bioInfo> GetBiometricData(int idUser);
        void SetBiometricData(bioInfo BioData);
        void SetBiometricData(List<bioInfo> BioDataList);
        #endregion

        #region device queue
        bool CheckQueue(MySqlConnection cn, bool OccupaSeLibero = false, string action = "DeviceBusy");
        bool CheckQueue(bool OccupaSeLibero = false, string action = "DeviceBusy");
        bool StartQueue(MySqlConnection cn, string action = "DeviceBusy");
        bool StartQueue(string action = "DeviceBusy");
        void UpdateQueue(MySqlConnection cn, string action = "");
        void UpdateQueue(string action = "");

        void DeleteQueue(MySqlConnection cn);
        void DeleteQueue();
        #endregion

        void FreeResource();
        void OccupyResource();
        bool IsResourceFree();
        List<TS_Record> GetRecords(string download_id = "", bool isBackground = false);
        void EReportStatus(DeviceStatusReport status, string message = null);
        void EReportStatus(DeviceStatusReport status, params object[] pdata);
        event EventHandler<DeviceMessageEventArgs> ReportStatus;
        #endregion
    }
}
