/*
 * Connects to one terminal over a locking HTTP connection and forwards each public call to an
 * operations object built for that call on the current connection. Open takes or steals the lock,
 * reads the camera configuration to check the serial number, and starts the optional heartbeat,
 * door and match monitor workers. Those workers' results come back as this class's events, mostly
 * passed through Stamp so they carry the terminal's address and serial. Capture, card reading and
 * the firmware and database uploads run as BackgroundWorkers started on demand, and their
 * completion handlers turn errors, cancellations and results into the matching events. thisLock
 * serialises connecting, disconnecting, and starting or stopping capture, card reading and
 * discovery.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Runtime.InteropServices;
using System.ServiceModel;
using AlraTo.Client.Entities;
using AlraTo.Client.Enums;
using AlraTo.Client.Events;
using AlraTo.Client.Network;
using AlraTo.Client.Operators;
using AlraTo.Client.Packets;

namespace AlraTo.Client
{
    /// <summary>
    /// The REST client of the iris/face terminals (UMX_Native): holds the lock on one terminal,
    /// hands every call to the Operations class of its group, and runs the background workers
    /// (heartbeat, door status, match/log monitor, capture, card reading, uploads) whose results
    /// come back as the client's events.
    /// </summary>
    public abstract class ClientBase : IClient
    {
        /// <summary>
        /// Guards the connect and disconnect sequences and the start and stop of the capture, card
        /// and discovery workers so they cannot interleave. Monitor locks are reentrant, so Open
        /// can call Disconnect while already holding this lock.
        /// </summary>
        protected object thisLock = new object();

        /// <summary>
        /// Set by Open only once the lock on the terminal is held. It stays assigned after
        /// Disconnect, which closes it and marks it Unlocked, so IsConnected reads its LockState
        /// rather than testing for null.
        /// </summary>
        internal UMXLockingConnection _emaLockingConnection;
        /// <summary>
        /// Built on the first StartReadCard and reused by later reads so its handlers are attached
        /// only once. Disconnect cancels it and sets it back to null.
        /// </summary>
        internal CardThread _cardThread;

        /// <summary>
        /// Replaced by a new worker on each StartCapture. The previous worker's completion handler
        /// still runs with that worker as its sender.
        /// </summary>
        private CaptureThread _captureThread;
        private HeartBeatThread _heartBeatThread;
        private DoorStatusMonitorThread _doorStatusMonitorThread;
        private MatchMonitorThread _matchMonitorThread;
        /// <summary>
        /// The two upload workers are not cancelled by Disconnect. Each new upload overwrites its
        /// field without stopping an earlier upload that is still running.
        /// </summary>
        private FirmwareUploadThread _firmwareUploadThread;
        private DatabaseUploadThread _databaseUploadThread;
        /// <summary>
        /// Created on the first StartSearchDevice. Only StopSearchDevice, directly or through
        /// Close, stops it and clears it.
        /// </summary>
        private DiscoveryManager _discoveryManager;

        #region Events

        /// <summary>
        /// Most of these events receive arguments passed through Stamp. The capture-timeout, card,
        /// upload and discovery events hand on their values unchanged.
        /// </summary>
        public event PreviewImageEventHandler onPreviewImage;
        public event CaptureCompletedEventHandler onCaptureCompleted;
        public event CaptureTimedOutEventHandler onCaptureTimedOut;
        public event CaptureErrorEventHandler onCaptureError;
        public event CardReadCompletedEventHandler onCardReadCompleted;
        public event CardReadTimedOutEventHandler onCardReadTimedOut;
        public event CardReadErrorEventHandler onCardReadError;
        public event MatchDataEventHandler onMatchData;
        public event MatchLogEventHandler onMatchLog;
        public event AccessEventLogEventHandler onAccessEventLog;
        public event DeviceEventLogEventHandler onDeviceEventLog;
        public event DoorStatusEventHandler onDoorStatus;
        public event DeviceStatusEventHandler onDeviceStatus;
        public event FwUploadStatusEventHandler onFwUploadStatus;
        public event FwUploadCompletedEventHandler onFwUploadCompleted;
        public event FwUploadErrorEventHandler onFwUploadError;
        public event DbUploadStatusEventHandler onDbUploadStatus;
        public event DbUploadCompletedEventHandler onDbUploadCompleted;
        public event DbUploadErrorEventHandler onDbUploadError;
        public event DisconnectedEventHandler onDisconnected;
        public event CALTANORExceptionEventHandler onCALTANORException;
        public event PushCaptureDataEventHandler onPushCaptureData;
        public event MatchResultEventHandler onMatchResult;
        public event DiscoveryEventHandler onDiscoveryResult;

        #endregion

        #region Properties

        public String IPAddress { get; set; }
        public String SerialNumber { get; set; }
        public bool RawData { get; set; }
        public bool ImageData { get; set; }
        public bool VerticalFlip { get; set; }
        public bool YUVSub2Mode { get; set; }
        public bool FaceYUVSub2Mode { get; set; }

        /// <summary>
        /// Kept for the native client; the REST path always polls the preview over HTTP.
        /// </summary>
        public bool TCPPreviewMode { get; set; }

        /// <summary>
        /// Whether a running capture also polls preview images (onPreviewImage).
        /// </summary>
        public bool PreviewData { get; set; } = true;

        /// <summary>
        /// Any FMXClient instance reports FMX, and every other subclass reports UMX_Native.
        /// StartReadCard passes this value to the card worker.
        /// </summary>
        public ClientType ClientType
        {
            get { return this is FMXClient ? ClientType.FMX : ClientType.UMX_Native; }
        }

        #endregion

        #region Connection

        /// <summary>
        /// Uses a 1000 ms interval for both the match monitor and the door monitor, and 5000 ms for
        /// the heartbeat.
        /// </summary>
        public bool Connect(string ipAddress, string serialNumber, bool checkSNEnabled, bool matchMonitor = true, bool doorMonitor = true, bool heartBeat = false, int timeout = -1, bool usbMode = false, bool ssl = false, string id = "", string pwd = "")
        {
            return Connect(ipAddress, serialNumber, checkSNEnabled, matchMonitor, 1000, doorMonitor, 1000, heartBeat, 5000, timeout, usbMode, ssl, id, pwd);
        }

        public bool Connect(string ipAddress, string serialNumber, bool checkSNEnabled, bool matchMonitor, int matchMonitorInterval, bool doorMonitor, int doorMonitorInterval, bool heartBeat, int heartBeatInterval, int timeout = -1, bool usbMode = false, bool ssl = false, string id = "", string pwd = "")
        {
            return Open(false, ipAddress, serialNumber, checkSNEnabled, matchMonitor, matchMonitorInterval, doorMonitor, doorMonitorInterval, heartBeat, heartBeatInterval, timeout, usbMode, ssl, id, pwd);
        }

        /// <summary>
        /// Same defaults as Connect, but the lock is taken from any client that holds it instead of
        /// failing.
        /// </summary>
        public bool StealConnect(string ipAddress, string serialNumber, bool checkSNEnabled, bool matchMonitor = true, bool doorMonitor = true, bool heartBeat = false, int timeout = -1, bool usbMode = false, bool ssl = false, string id = "", string pwd = "")
        {
            return StealConnect(ipAddress, serialNumber, checkSNEnabled, matchMonitor, 1000, doorMonitor, 1000, heartBeat, 5000, timeout, usbMode, ssl, id, pwd);
        }

        /// <summary>
        /// When heartBeatInterval is omitted here it is 1000 ms, while the short StealConnect
        /// overload passes 5000 ms.
        /// </summary>
        public bool StealConnect(string ipAddress, string serialNumber, bool checkSNEnabled, bool matchMonitor, int matchMonitorInterval, bool doorMonitor, int doorMonitorInterval, bool heartBeat, int heartBeatInterval = 1000, int timeout = -1, bool usbMode = false, bool ssl = false, string id = "", string pwd = "")
        {
            return Open(true, ipAddress, serialNumber, checkSNEnabled, matchMonitor, matchMonitorInterval, doorMonitor, doorMonitorInterval, heartBeat, heartBeatInterval, timeout, usbMode, ssl, id, pwd);
        }

        /// <summary>
        /// Takes the lock (or steals it), checks the serial number when asked, and starts the
        /// monitors. False when another client holds the lock.
        /// </summary>
        private bool Open(bool steal, string ipAddress, string serialNumber, bool checkSNEnabled, bool matchMonitor, int matchMonitorInterval, bool doorMonitor, int doorMonitorInterval, bool heartBeat, int heartBeatInterval, int timeout, bool usbMode, bool ssl, string id, string pwd)
        {
            lock (thisLock)
            {
                // Checked before anything else, so an existing connection is left untouched when
                // USB mode is asked for.
                if (usbMode)
                    throw new NotSupportedException("USB mode needs the native client (" + ClientType.UMX_C_Wrapper + ").");

                // Reconnecting first drops the previous lock and stops its workers, so only one
                // connection's monitors run at a time.
                if (IsConnected())
                    Disconnect();

                UMXLockingConnection connection;
                try
                {
                    // A malformed address makes the constructor throw, and the exception is
                    // reported as InvalidHostException. Passing ssl selects certificate
                    // credentials instead of none.
                    connection = new UMXLockingConnection(ipAddress, ssl ? HttpClientCredentialType.Certificate : HttpClientCredentialType.None);
                }
                catch (Exception ex) when (ex is FormatException || ex is OverflowException || ex is ArgumentException || ex is NullReferenceException)
                {
                    throw new InvalidHostException(ipAddress);
                }

                try
                {
                    // The channel is opened before the lock is requested. An unreachable endpoint
                    // becomes DeviceNotFoundException. Any failure closes the channel before the
                    // exception propagates, so no channel is left open.
                    connection.Open(timeout);
                    if (steal)
                        connection.StealLock(id, pwd);
                    else
                        connection.TryLock(id, pwd);
                }
                catch (EndpointNotFoundException)
                {
                    connection.Close();
                    throw new DeviceNotFoundException(ipAddress);
                }
                catch
                {
                    connection.Close();
                    throw;
                }

                // TryLock can return without throwing and without the lock, for example when
                // another client holds it. That case closes the channel and gives false instead of
                // an exception.
                if (connection.LockState != LockState.Locked)
                {
                    connection.Close();
                    return false;
                }

                // Stored before the serial check so that the Disconnect calls on the failure paths
                // below can give the lock back and close the channel.
                _emaLockingConnection = connection;
                IPAddress = ipAddress;

                string deviceSerial;
                try
                {
                    // When the configuration comes back null, deviceSerial is null. Any exception
                    // here releases the lock before it propagates.
                    CameraConfigurationData config = new CameraConfigurationOperations(connection).GetCameraConfig();
                    deviceSerial = config != null ? config.SerialNumber : null;
                }
                catch
                {
                    Disconnect();
                    throw;
                }
                // The comparison ignores case, so "ab12" matches "AB12". A null device serial
                // fails the check unless serialNumber is null as well, because string.Equals(null,
                // null) is true.
                if (checkSNEnabled && !string.Equals(deviceSerial, serialNumber, StringComparison.OrdinalIgnoreCase))
                {
                    Disconnect();
                    throw new InvalidSerialNumberException(serialNumber, deviceSerial);
                }
                // Falls back to the caller's serial when the terminal reported none, so the events
                // below still carry a value.
                SerialNumber = deviceSerial ?? serialNumber;

                // The heartbeat worker finishing, with or without an error, is what raises
                // onDisconnected through _heartBeatThread_RunWorkerCompleted.
                if (heartBeat)
                {
                    _heartBeatThread = new HeartBeatThread(new HeartBeatOperations(connection), heartBeatInterval);
                    _heartBeatThread.WorkerSupportsCancellation = true;
                    _heartBeatThread.RunWorkerCompleted += _heartBeatThread_RunWorkerCompleted;
                    _heartBeatThread.RunWorkerAsync();
                }

                if (doorMonitor)
                {
                    // The door monitor receives SerialNumber after the fallback above, not the raw
                    // device value.
                    _doorStatusMonitorThread = new DoorStatusMonitorThread(new ConfigOperations(connection), SerialNumber, doorMonitorInterval);
                    _doorStatusMonitorThread.WorkerSupportsCancellation = true;
                    _doorStatusMonitorThread.CurDoorStatus += _doorStatusMonitorThread_CurDoorStatus;
                    _doorStatusMonitorThread.RunWorkerAsync();
                }

                if (matchMonitor)
                {
                    // Each monitor callback is stamped before it is re-raised. A monitor error
                    // reaches callers only as onCALTANORException carrying the exception's
                    // message.
                    _matchMonitorThread = new MatchMonitorThread(new MatchOperations(connection), new LogOperations(connection), matchMonitorInterval);
                    _matchMonitorThread.WorkerSupportsCancellation = true;
                    _matchMonitorThread.MatchData += e => onMatchData?.Invoke(Stamp(e));
                    _matchMonitorThread.MatchLog += e => onMatchLog?.Invoke(Stamp(e));
                    _matchMonitorThread.AccessEventLog += e => onAccessEventLog?.Invoke(Stamp(e));
                    _matchMonitorThread.DeviceEventLog += e => onDeviceEventLog?.Invoke(Stamp(e));
                    _matchMonitorThread.Error += ex => onCALTANORException?.Invoke(Stamp(new CALTANORExceptionEventArgs() { Message = ex.Message }));
                    _matchMonitorThread.RunWorkerAsync();
                }

                // Raised only after every requested worker has been started. Any failure earlier
                // in Open throws or returns false without raising it.
                OnDeviceStatus("Connected");
                return true;
            }
        }

        public bool IsConnected()
        {
            // True only while the lock is held. Disconnect marks the connection Unlocked, so this
            // returns false afterwards even though the field is still set.
            return _emaLockingConnection != null && _emaLockingConnection.LockState == LockState.Locked;
        }

        /// <summary>
        /// Stops the workers, gives the lock back and closes the channel. A lock already lost is
        /// not given back.
        /// </summary>
        public void Disconnect()
        {
            lock (thisLock)
            {
                // CancelAsync only requests a stop and does not wait. The fields are nulled at
                // once, so a completion that arrives later sees a sender that is no longer
                // current.
                StopWorker(_heartBeatThread);
                StopWorker(_doorStatusMonitorThread);
                StopWorker(_matchMonitorThread);
                StopWorker(_captureThread);
                StopWorker(_cardThread);
                _heartBeatThread = null;
                _doorStatusMonitorThread = null;
                _matchMonitorThread = null;
                _captureThread = null;
                _cardThread = null;

                // A client that never connected has nothing to unlock or close.
                if (_emaLockingConnection == null)
                    return;

                try
                {
                    // A lock that was already lost is not given back. The finally block still
                    // closes the channel and forces the state to Unlocked when Unlock throws, so
                    // IsConnected turns false either way.
                    if (_emaLockingConnection.LockState == LockState.Locked)
                        _emaLockingConnection.Unlock();
                }
                finally
                {
                    _emaLockingConnection.Close();
                    _emaLockingConnection.LockState = LockState.Unlocked;
                }
            }
        }

        public void Close()
        {
            // Stops discovery as well as the connection, which Disconnect alone leaves running.
            StopSearchDevice();
            Disconnect();
        }

        public void ChangeLoginPassword(String id, String pwd, String new_pwd)
        {
            // Goes through Connection, so it needs a client that has connected.
            Connection.ChangePassword(id, pwd, new_pwd);
        }

        /// <summary>
        /// Null workers and idle workers are skipped. Every worker passed here was started with
        /// WorkerSupportsCancellation set, which CancelAsync requires.
        /// </summary>
        private static void StopWorker(BackgroundWorker worker)
        {
            if (worker != null && worker.IsBusy)
                worker.CancelAsync();
        }

        /// <summary>
        /// The connection the operations run on; before Connect (or after Disconnect) every call
        /// ends in LockStateException.
        /// </summary>
        internal UMXLockingConnection Connection
        {
            get
            {
                // Reads the field once. The exception names the last known IPAddress, which is
                // null when the client has never connected.
                UMXLockingConnection connection = _emaLockingConnection;
                if (connection == null)
                    throw new LockStateException(IPAddress);
                return connection;
            }
        }

        /// <summary>
        /// Reports the heartbeat ending as a disconnect. The Reason is the worker's error message,
        /// or a fixed lost-lock text when the worker ended without an error.
        /// </summary>
        private void _heartBeatThread_RunWorkerCompleted(object sender, RunWorkerCompletedEventArgs e)
        {
            // A worker stopped by Disconnect is no longer the client's heartbeat.
            if (sender != _heartBeatThread)
                return;

            OnDeviceStatus("Disconnected");
            onDisconnected?.Invoke(Stamp(new DisconnectedEventArgs() { Reason = e.Error != null ? e.Error.Message : "The lock on the device was lost." }));
        }

        private void _doorStatusMonitorThread_CurDoorStatus(DoorStatusEventArgs doorStatusEventArgs)
        {
            onDoorStatus?.Invoke(Stamp(doorStatusEventArgs));
        }

        private void OnDeviceStatus(string status)
        {
            onDeviceStatus?.Invoke(Stamp(new DeviceStatusEventArgs() { Status = status }));
        }

        /// <summary>
        /// Event arguments name the terminal they come from.
        /// </summary>
        private T Stamp<T>(T args) where T : ClientInfo
        {
            args.IPAddress = IPAddress;
            args.SerialNumber = args.SerialNumber ?? SerialNumber;
            return args;
        }

        #endregion

        #region Users, subjects, faces

        /// <summary>
        /// Each call below builds a new operations object on the current connection and keeps no
        /// state between calls. Each one throws LockStateException when no connection has ever been
        /// set.
        /// </summary>
        public void AddUser(User usr)
        {
            new UserOperations(Connection).AddUser(usr);
        }

        public void DeleteUser(String uuid)
        {
            new UserOperations(Connection).DeleteUser(uuid);
        }

        /// <summary>
        /// Deletes every user of the user list, one by one.
        /// </summary>
        public void DeleteAllUsers()
        {
            // The user list is fetched once and users are then deleted with one request each. If a
            // delete throws, the users after it in the list remain on the terminal.
            UserOperations userOperations = new UserOperations(Connection);
            foreach (UserSimple user in new SubjectOperations(Connection).GetAllUserList())
            {
                userOperations.DeleteUser(user.UserUUID);
            }
        }

        public void AddFace(Face face)
        {
            new FaceOperations(Connection).AddFace(face);
        }

        public void DeleteFace(String faceUID, int subId)
        {
            new FaceOperations(Connection).DeleteFace(faceUID, subId);
        }

        public void UpdateFace(Face face)
        {
            new FaceOperations(Connection).UpdateFace(face);
        }

        public List<Face> GetFaces(String userUID)
        {
            return new FaceOperations(Connection).GetFaces(userUID);
        }

        public List<Face> GetAllFaces()
        {
            return new FaceOperations(Connection).GetFaces();
        }

        /// <summary>
        /// Same as GetAllFaces. It asks the operations for every face, with no user filter.
        /// </summary>
        public List<Face> GetFaces()
        {
            return GetAllFaces();
        }

        public void AddSubject(Subject subject)
        {
            new SubjectOperations(Connection).AddSubject(subject);
        }

        public void DeleteSubject(String subjectUID)
        {
            new SubjectOperations(Connection).DeleteSubject(subjectUID);
        }

        public void UpdateSubject(Subject subject)
        {
            new SubjectOperations(Connection).UpdateSubject(subject);
        }

        public Subject GetSubject(String userUID)
        {
            return new SubjectOperations(Connection).GetSubject(userUID);
        }

        public List<Subject> GetAllSubjects()
        {
            return new SubjectOperations(Connection).GetSubjects();
        }

        /// <summary>
        /// Same as GetAllSubjects.
        /// </summary>
        public List<Subject> GetSubjects()
        {
            return GetAllSubjects();
        }

        public String IsExistTemplate(Subject subject)
        {
            return new SubjectOperations(Connection).IsExistTemplate(subject);
        }

        public List<UserSimple> GetAllUserList()
        {
            return new SubjectOperations(Connection).GetAllUserList();
        }

        /// <summary>
        /// Same as GetAllUserList.
        /// </summary>
        public List<UserSimple> GetUserList()
        {
            return GetAllUserList();
        }

        public int GetRecordVersion()
        {
            return new SubjectOperations(Connection).GetRecordVersion();
        }

        public void VacuumSerivce()
        {
            new SubjectOperations(Connection).VacuumService();
        }

        public void AddUserInfo(UserInfo userinfo)
        {
            new UserInfoOperations(Connection).AddUserInfo(userinfo);
        }

        public void DeleteUserInfo(String userUID)
        {
            new UserInfoOperations(Connection).DeleteUserInfoByUUID(userUID);
        }

        /// <summary>
        /// Same as DeleteUserInfo.
        /// </summary>
        public void DeleteUserInfoByUUID(string uuid)
        {
            DeleteUserInfo(uuid);
        }

        public List<UserInfo> GetAllUserInfo()
        {
            return new UserInfoOperations(Connection).GetAllUserInfo();
        }

        public UserInfo GetUserInfoByUUID(String uuid)
        {
            return new UserInfoOperations(Connection).GetUserInfoByUUID(uuid);
        }

        public UserInfo GetUserInfoByCard(String card)
        {
            return new UserInfoOperations(Connection).GetUserInfoByCard(card);
        }

        public void UpdateUserInfoByUUID(UserInfo userInfo)
        {
            new UserInfoOperations(Connection).UpdateUserInfoByUUID(userInfo);
        }

        public List<UserCard> GetUserCards(string uuid)
        {
            return new UserCardOperations(Connection).GetUserCards(uuid);
        }

        public void AddUserCards(string uuid, List<UserCard> data)
        {
            new UserCardOperations(Connection).AddUserCards(uuid, data);
        }

        public void DeleteUserCards(string uuid)
        {
            new UserCardOperations(Connection).DeleteUserCards(uuid);
        }

        public UserAuthPeriod GetUserAuthPeriod(string uuid)
        {
            return new UserInfoOperations(Connection).GetUserAuthPeriod(uuid);
        }

        public void SetUserAuthPeriod(string uuid, string from, string to, bool used)
        {
            // The flag is sent as 1 when true and 0 when false. UpdateUserAuthPeriod converts it
            // the same way.
            new UserInfoOperations(Connection).SetUserAuthPeriod(uuid, from, to, used ? 1 : 0);
        }

        public void UpdateUserAuthPeriod(string uuid, string from, string to, bool used)
        {
            new UserInfoOperations(Connection).UpdateUserAuthPeriod(uuid, from, to, used ? 1 : 0);
        }

        public void DeleteUserAuthPeriod(string uuid)
        {
            new UserInfoOperations(Connection).DeleteUserAuthPeriod(uuid);
        }

        #endregion

        #region Door, config, device

        public DoorSensor CurDoorStatus()
        {
            // The integer status from the terminal is cast straight to DoorSensor, with no range
            // check.
            return (DoorSensor)new ConfigOperations(Connection).CurDoorStatus();
        }

        public void Relay(bool forced = false, int duration = 0)
        {
            new ConfigOperations(Connection).Relay(forced, duration);
        }

        public bool GetConfigBool(string title)
        {
            return new ConfigOperations(Connection).GetConfigBool(title);
        }

        public float GetConfigFloat(string title)
        {
            return new ConfigOperations(Connection).GetConfigFloat(title);
        }

        public int GetConfigInt(string title)
        {
            return new ConfigOperations(Connection).GetConfigInt(title);
        }

        public string GetConfigString(string title)
        {
            return new ConfigOperations(Connection).GetConfigString(title);
        }

        public void SetConfigBool(string title, bool value)
        {
            new ConfigOperations(Connection).SetConfigBool(title, value);
        }

        public void SetConfigFloat(string title, float value)
        {
            new ConfigOperations(Connection).SetConfigFloat(title, value);
        }

        public void SetConfigInt(string title, int value)
        {
            new ConfigOperations(Connection).SetConfigInt(title, value);
        }

        public void SetConfigString(string title, string value)
        {
            new ConfigOperations(Connection).SetConfigString(title, value);
        }

        /// <summary>
        /// Points the terminal's server push at server_ip:port, as the native client does.
        /// </summary>
        public void SetServerPushMode(bool used, string server_ip, int port)
        {
            // Writes five configuration keys in order, one request each. A failure partway through
            // leaves the earlier keys already written. The useserver key is 1 or 0 from used, and
            // auth and manualMode are fixed values.
            ConfigOperations configOperations = new ConfigOperations(Connection);
            configOperations.SetConfigInt("launcher.network.server.useserver", used ? 1 : 0);
            configOperations.SetConfigString("launcher.network.server.serverip", server_ip);
            configOperations.SetConfigInt("launcher.network.server.auth", 2);
            configOperations.SetConfigInt("launcher.network.server.manualMode", 1);
            configOperations.SetConfigInt("launcher.network.server.port", port);
        }

        public string GetVersion()
        {
            return new DeviceInfoOperations(Connection).GetVersion();
        }

        /// <summary>
        /// The version of this client library (the native client reports its preview library).
        /// </summary>
        public string GetPrevVersion()
        {
            // Reads the version of the assembly that holds ClientBase, not anything from the
            // terminal.
            return typeof(ClientBase).Assembly.GetName().Version.ToString();
        }

        public void SetDeviceTime(String time)
        {
            new CameraOperations(Connection).SetDeviceTime(time);
        }

        public void Reboot()
        {
            new CameraOperations(Connection).Reboot();
        }

        public void PowerOff()
        {
            new CameraOperations(Connection).PowerOff();
        }

        public void MatchTemplate(EnrolTemplate irisTemplate, String uuid, String name, String seqUid)
        {
            new CameraOperations(Connection).MatchTemplate(irisTemplate, uuid, name, seqUid);
        }

        public void ClearAPBStatus(string uuid)
        {
            new ControlOperations(Connection).ClearAPBStatus(uuid);
        }

        public void ClearAPBStatusAll()
        {
            new ControlOperations(Connection).ClearAPBStatusAll();
        }

        public void RequestManualOperation(DeviceOperationStatus operation)
        {
            // The enum is sent as its integer value. GetManualOperationStatus casts the integer it
            // gets back the same way.
            new ControlOperations(Connection).RequestManualOperation((int)operation);
        }

        public DeviceOperationStatus GetManualOperationStatus()
        {
            return (DeviceOperationStatus)new ControlOperations(Connection).GetManualOperationStatus();
        }

        /// <summary>
        /// Starts (true) or stops (false) the terminal's recognition.
        /// </summary>
        public void RequestManualRecStart(bool recStart)
        {
            // Only RecogStart carries the request. Result is false and CameraInitPosition is 0.
            new ControlOperations(Connection).RequestManualRequest(new ControlData() { RecogStart = recStart, Result = false, CameraInitPosition = 0 });
        }

        /// <summary>
        /// Tells the terminal the server's decision on a recognition.
        /// </summary>
        public void SendAuthResult(string uuid, string name, bool result)
        {
            // LastName is set only when a non-empty name is given. Otherwise it keeps
            // ControlData's default.
            ControlData data = new ControlData() { UUID = uuid, Result = result, CameraInitPosition = 0 };
            if (!String.IsNullOrEmpty(name))
                data.LastName = name;
            new ControlOperations(Connection).RequestManualRequest(data);
        }

        #endregion

        #region Camera

        public CameraMode GetCameraMode()
        {
            // A missing configuration reads as CameraMode.Unknown. Otherwise the mode text is
            // converted by CameraConfiguration.GetCameraMode.
            CameraConfigurationData data = new CameraConfigurationOperations(Connection).GetCameraConfig();
            if (data == null)
                return CameraMode.Unknown;
            return new CameraConfiguration() { Mode = data.CameraMode }.GetCameraMode();
        }

        public void SetCameraMode(CameraMode mode)
        {
            CameraConfigurationOperations operations = new CameraConfigurationOperations(Connection);
            // Read-modify-write, so the configuration's other fields are sent back as read. When
            // no configuration comes back, a new default object is sent instead.
            CameraConfigurationData data = operations.GetCameraConfig() ?? new CameraConfigurationData();
            switch (mode)
            {
                case CameraMode.Recog:
                    data.CameraMode = "Recog";
                    break;
                case CameraMode.Enrol:
                    data.CameraMode = "Enrol";
                    break;
                case CameraMode.Slave:
                    data.CameraMode = "Slave";
                    break;
                // Any mode other than Recog, Enrol or Slave throws before anything is written to
                // the terminal.
                default:
                    throw new ArgumentException("Invalid camera mode " + (int)mode);
            }
            operations.SetCameraConfig(data);
        }

        public void SetTCPPreviewMode(bool on)
        {
            // Only stores the flag. Nothing in this class reads it when a capture starts.
            TCPPreviewMode = on;
        }

        /// <summary>
        /// Starts the camera (Slave mode only) and the capture worker: previews come through
        /// onPreviewImage, the capture through onCaptureCompleted, a timeout in seconds (> 0)
        /// through onCaptureTimedOut.
        /// </summary>
        public void StartCapture(bool faceMode = false, bool glassesMode = false, bool bothEyeMode = false, bool eitherEyeMode = false, bool faceFullResolution = false, bool recogMode = false, int timeout = -1)
        {
            lock (thisLock)
            {
                UMXLockingConnection connection = Connection;
                CameraConfigurationData config = new CameraConfigurationOperations(connection).GetCameraConfig();
                // The mode text must equal "Slave" exactly, with case, because it is compared
                // ordinally with nameof. A null configuration is reported as an empty mode.
                if (config == null || config.CameraMode != nameof(CameraMode.Slave))
                {
                    throw new InvalidCaptureModeException(config != null ? config.CameraMode : "");
                }

                // A second start is refused while a capture is running. A worker that has already
                // finished is simply replaced.
                if (_captureThread != null && _captureThread.IsBusy)
                {
                    throw new InvalidOperationException("Error starting camera. Already started.");
                }

                CameraOperations cameraOperations = new CameraOperations(connection);
                cameraOperations.YUVSub2Mode = YUVSub2Mode;
                cameraOperations.FaceYUVSub2Mode = FaceYUVSub2Mode;
                // The camera is started before the worker is created, so an exception from Start
                // leaves no capture worker behind.
                cameraOperations.Start(faceMode, glassesMode, bothEyeMode, eitherEyeMode, faceFullResolution, recogMode);

                _captureThread = new CaptureThread(new BiometricOperations(connection), new DeviceInfoOperations(connection));
                _captureThread.WorkerSupportsCancellation = true;
                // The client's settings are copied into the worker here, so changing RawData,
                // ImageData, VerticalFlip or PreviewData later does not affect a capture that is
                // already running.
                _captureThread._cameraOperations = cameraOperations;
                _captureThread._rawData = RawData;
                _captureThread._imageData = ImageData;
                _captureThread._verticalFlip = VerticalFlip;
                _captureThread._previewData = PreviewData;
                _captureThread.StreamingMode = faceFullResolution;
                _captureThread.PreviewImageEvent += _captureThread_PreviewImageEvent;
                _captureThread.TimeOutEvent += _captureThread_TimeOutEvent;
                _captureThread.RunWorkerCompleted += _captureThread_RunWorkerCompleted;
                // The timeout is handed to the worker as its argument. The default -1 is passed on
                // unchanged.
                _captureThread.RunWorkerAsync(timeout);
            }
        }

        public void StopCapture()
        {
            lock (thisLock)
            {
                // Throws when no connection has ever been set, before touching the worker.
                UMXLockingConnection connection = Connection;
                if (_captureThread != null)
                {
                    // Set before the cancel, so the completion handler drops the capture even when
                    // the worker finishes with a result before it sees the cancellation.
                    _captureThread.IsManualStopCapture = true;
                    StopWorker(_captureThread);
                }
                // The camera is told to stop even when no capture worker exists.
                new CameraOperations(connection).Stop();
            }
        }

        public bool IsCaptureStarted()
        {
            return _captureThread != null && _captureThread.IsBusy;
        }

        private void _captureThread_PreviewImageEvent(PreviewImageEventArgs previewImageEventArgs)
        {
            onPreviewImage?.Invoke(Stamp(previewImageEventArgs));
        }

        private void _captureThread_TimeOutEvent()
        {
            // The handler is copied to a local first, so an unsubscribe between the null check and
            // the call cannot leave a null handler.
            CaptureTimedOutEventHandler handler = onCaptureTimedOut;
            if (handler != null)
                handler();
        }

        /// <summary>
        /// An error raises only onCaptureError. A cancelled or manually stopped capture, or one
        /// with no result arguments, raises nothing.
        /// </summary>
        private void _captureThread_RunWorkerCompleted(object sender, RunWorkerCompletedEventArgs e)
        {
            CaptureThread thread = (CaptureThread)sender;
            if (e.Error != null)
            {
                CaptureErrorEventHandler errorHandler = onCaptureError;
                if (errorHandler != null)
                    errorHandler(e.Error);
                return;
            }

            if (e.Cancelled || thread.IsManualStopCapture || thread.CaptureCompletedEventArgs == null)
                return;

            CaptureCompletedEventArgs args = thread.CaptureCompletedEventArgs;
            // Both values are overwritten here, unlike Stamp, which keeps a SerialNumber the
            // worker set.
            args.IPAddress = IPAddress;
            args.SerialNumber = SerialNumber;
            // Any result other than true marks the capture incomplete. For example, a null Result
            // is not a bool, so Completed becomes false and a default ErrorMessage fills in when
            // the worker left none.
            if (!(e.Result is bool) || !(bool)e.Result)
            {
                args.CaptureData.Completed = false;
                if (args.CaptureData.ErrorMessage == null)
                    args.CaptureData.ErrorMessage = "The captured images could not be decoded.";
            }

            CaptureCompletedEventHandler handler = onCaptureCompleted;
            if (handler != null)
                handler(args);
        }

        #endregion

        #region Card

        /// <summary>
        /// Starts reading a card (Slave mode only); the first card comes through
        /// onCardReadCompleted. A timeout in seconds (> 0) ends the read with onCardReadTimedOut.
        /// </summary>
        public virtual void StartReadCard(double timeout = -1)
        {
            lock (thisLock)
            {
                UMXLockingConnection connection = Connection;
                // Same Slave-mode check as StartCapture.
                CameraConfigurationData config = new CameraConfigurationOperations(connection).GetCameraConfig();
                if (config == null || config.CameraMode != nameof(CameraMode.Slave))
                {
                    throw new InvalidCaptureModeException(config != null ? config.CameraMode : "");
                }

                // The terminal is asked to start reading before the worker starts polling.
                new ControlOperations(connection).StartReadCard();

                // Created only once, so the timeout and completion handlers are never attached
                // twice.
                if (_cardThread == null)
                {
                    _cardThread = new CardThread(new ControlOperations(connection), ClientType);
                    _cardThread.WorkerSupportsCancellation = true;
                    _cardThread.TimeOutEvent += OnCardReadTimeout;
                    _cardThread.RunWorkerCompleted += _cardThread_RunWorkerCompleted;
                }

                // A timeout of zero or less becomes int.MaxValue (2147483647) as a double, while
                // 5.5 passes as 5.5. RunWorkerAsync throws InvalidOperationException while the
                // worker is still busy, so a new read has to wait until the previous one has
                // finished.
                _cardThread.RunWorkerAsync(timeout > 0 ? timeout : (double)int.MaxValue);
            }
        }

        public void StopReadCard()
        {
            lock (thisLock)
            {
                UMXLockingConnection connection = Connection;
                // Only requests cancellation and does not wait. The terminal is then told to stop
                // reading either way.
                StopWorker(_cardThread);
                new ControlOperations(connection).StopReadCard();
            }
        }

        public bool IsCardReadStarted()
        {
            return _cardThread != null && _cardThread.IsBusy;
        }

        /// <summary>
        /// An error raises onCardReadError. A card is reported only when the worker was not
        /// cancelled and returned true, so a false result raises nothing here. Timeouts arrive
        /// separately through TimeOutEvent.
        /// </summary>
        private void _cardThread_RunWorkerCompleted(object sender, RunWorkerCompletedEventArgs e)
        {
            if (e.Error != null)
            {
                OnCardReadError(e.Error);
            }
            else if (!e.Cancelled && e.Result is bool && (bool)e.Result)
            {
                OnCardReadCompleted(((CardThread)sender).CardReadCompletedEventArgs);
            }
        }

        /// <summary>
        /// Protected, so derived clients can raise the card events themselves.
        /// </summary>
        protected void OnCardReadCompleted(string card)
        {
            CardReadCompletedEventHandler handler = onCardReadCompleted;
            if (handler != null)
                handler(card);
        }

        protected void OnCardReadTimeout()
        {
            CardReadTimedOutEventHandler handler = onCardReadTimedOut;
            if (handler != null)
                handler();
        }

        protected void OnCardReadError(Exception error)
        {
            CardReadErrorEventHandler handler = onCardReadError;
            if (handler != null)
                handler(error);
        }

        #endregion

        #region Files and images

        public byte[] LoadFileFromDevice(UploadFile index, string uuid = "")
        {
            // The enum is sent as its integer index. An empty uuid is passed on as given.
            return new BiometricOperations(Connection).LoadFileFromDevice((int)index, uuid);
        }

        public void SaveFileToDevice(UploadFile index, byte[] file, String uuid = "")
        {
            new BiometricOperations(Connection).SaveFileToDevice((int)index, file, uuid);
        }

        public void SaveBMP24ImageToDevice(UMXImage index, byte[] image, int width, int height)
        {
            new BiometricOperations(Connection).SaveBMP24ImageToDevice((int)index, image, width, height);
        }

        public void SaveBMP8ImageToDevice(UMXImage index, byte[] image, int width, int height)
        {
            new BiometricOperations(Connection).SaveBMP8ImageToDevice((int)index, image, width, height);
        }

        /// <summary>
        /// A bitmap from a whole BMP file ("BM...") or from bare 24-bit BGR rows, top row first.
        /// </summary>
        public Bitmap CreateBitmapFrom24bppBmpImage(int Width, int Height, byte[] baryArr24bppBmp)
        {
            return CreateBitmap(Width, Height, baryArr24bppBmp, PixelFormat.Format24bppRgb, 3);
        }

        /// <summary>
        /// A bitmap from a whole BMP file ("BM...") or from bare 8-bit grey rows, top row first.
        /// </summary>
        public Bitmap CreateBitmapFrom8bppBmpImage(int Width, int Height, byte[] baryArr8bppBmp)
        {
            return CreateBitmap(Width, Height, baryArr8bppBmp, PixelFormat.Format8bppIndexed, 1);
        }

        /// <summary>
        /// Shared by the two public converters. Returns null for null data or for a zero or
        /// negative width or height.
        /// </summary>
        internal static Bitmap CreateBitmap(int width, int height, byte[] data, PixelFormat format, int bytesPerPixel)
        {
            if (data == null || width <= 0 || height <= 0)
                return null;

            // Data that starts with the "BM" signature (0x42 0x4D) is decoded as a whole BMP file,
            // and width and height are then ignored.
            if (data.Length > 2 && data[0] == 0x42 && data[1] == 0x4D)
            {
                using (MemoryStream ms = new MemoryStream(data))
                {
                    return new Bitmap(ms);
                }
            }

            // For example, 640x480 at 24 bits gives rowLength 1920 and needs at least 921600
            // bytes. Bytes beyond width*height pixels are ignored.
            int rowLength = width * bytesPerPixel;
            if (data.Length < rowLength * height)
                throw new ArgumentException("The image holds " + data.Length + " bytes, less than " + width + "x" + height + " pixels.");

            Bitmap bitmap = new Bitmap(width, height, format);
            if (format == PixelFormat.Format8bppIndexed)
            {
                // Bitmap.Palette returns a copy, so the grey ramp is filled into that copy and
                // then assigned back. Entry i becomes (i,i,i), 0 black and 255 white.
                ColorPalette palette = bitmap.Palette;
                for (int i = 0; i < 256; i++)
                    palette.Entries[i] = Color.FromArgb(i, i, i);
                bitmap.Palette = palette;
            }

            // Stride is rounded up to a multiple of 4 bytes and can be longer than rowLength. For
            // example, width 641 at 8 bits gives rowLength 641 and stride 644, so rows are copied
            // one at a time.
            BitmapData bits = bitmap.LockBits(new Rectangle(0, 0, width, height), ImageLockMode.WriteOnly, format);
            try
            {
                for (int y = 0; y < height; y++)
                {
                    // Row y of the input becomes row y of the bitmap, so the first input row ends
                    // up at the top.
                    Marshal.Copy(data, y * rowLength, IntPtr.Add(bits.Scan0, y * bits.Stride), rowLength);
                }
            }
            finally
            {
                // Unlocked in finally, so the bitmap is released even when a copy throws.
                bitmap.UnlockBits(bits);
            }
            return bitmap;
        }

        #endregion

        #region Logs

        public Log GetLog(int logUID)
        {
            return new LogOperations(Connection).GetLog(logUID);
        }

        public List<Log> GetAllLogs()
        {
            return new LogOperations(Connection).GetAllLogs();
        }

        /// <summary>
        /// Same as GetAllLogs.
        /// </summary>
        public List<Log> GetLogs()
        {
            return GetAllLogs();
        }

        public List<Log> GetLogs(int fromID, int toID)
        {
            return new LogOperations(Connection).GetLogs(fromID, toID);
        }

        /// <summary>
        /// A single date gives logs from that date onward, through GetLogsFromDate.
        /// </summary>
        public List<Log> GetLogs(string fromDate)
        {
            return new LogOperations(Connection).GetLogsFromDate(fromDate);
        }

        public List<Log> GetLogs(String fromDate, String toDate)
        {
            return new LogOperations(Connection).GetLogsFromToDate(fromDate, toDate);
        }

        public List<Log> GetLogs(LogEventType type, String fromDate, String toDate)
        {
            return new LogOperations(Connection).GetLogsFromToDate(type, fromDate, toDate);
        }

        public Log GetLatestLog()
        {
            return new LogOperations(Connection).GetLatestLog();
        }

        public List<Log> GetLatestLogs(int number)
        {
            return new LogOperations(Connection).GetLatestLogs(number);
        }

        public int GetLogCount()
        {
            return new LogOperations(Connection).GetLogCount();
        }

        public int GetLogCount(String fromDate, String toDate)
        {
            return new LogOperations(Connection).GetLogCount(fromDate, toDate);
        }

        public int GetLogCount(LogEventType type, String fromDate, String toDate)
        {
            return new LogOperations(Connection).GetLogCount(type, fromDate, toDate);
        }

        public void DeleteLog(int logID)
        {
            new LogOperations(Connection).DeleteLogById(logID);
        }

        /// <summary>
        /// DeleteLogById, DeleteLogsFromTo and DeleteLogDB below are aliases for DeleteLog,
        /// DeleteLogs and DeleteAllLogs.
        /// </summary>
        public void DeleteLogById(int logID)
        {
            DeleteLog(logID);
        }

        public void DeleteLogs(int fromID, int toID)
        {
            new LogOperations(Connection).DeleteLogFromToID(fromID, toID);
        }

        public void DeleteLogsFromTo(int fromID, int toID)
        {
            DeleteLogs(fromID, toID);
        }

        public void DeleteAllLogs()
        {
            new LogOperations(Connection).DeleteAllLogs();
        }

        public void DeleteLogDB()
        {
            DeleteAllLogs();
        }

        public void VacuumSerivceLog()
        {
            new LogOperations(Connection).VacuumServiceLog();
        }

        #endregion

        #region Firmware and database

        /// <summary>
        /// Sends the firmware file in the background: onFwUploadStatus (percent), then
        /// onFwUploadCompleted ("Success"/"Fail") or onFwUploadError.
        /// </summary>
        public void UploadFW(string filename, bool forceUpdate)
        {
            // The file is checked before any request, so a missing file throws
            // FileNotFoundException without touching the terminal.
            if (!File.Exists(filename))
                throw new FileNotFoundException("Firmware file not found.", filename);

            UMXLockingConnection connection = Connection;
            ConfigOperations configOperations = new ConfigOperations(connection);
            // The terminal is told about the upload, with the force flag, before the worker starts
            // sending the file.
            configOperations.UploadFW(forceUpdate);

            _firmwareUploadThread = new FirmwareUploadThread(configOperations);
            _firmwareUploadThread.Filename = filename;
            _firmwareUploadThread.Forceupgrade = forceUpdate;
            // Each lambda reads the event field when it is raised, so subscribers added after the
            // upload starts still receive progress.
            _firmwareUploadThread.ProgressStatusEvent += percent => { FwUploadStatusEventHandler h = onFwUploadStatus; if (h != null) h(percent); };
            // A timeout is reported through onFwUploadError as a TimeoutException, not through a
            // separate event.
            _firmwareUploadThread.TimeOutEvent += () => { FwUploadErrorEventHandler h = onFwUploadError; if (h != null) h(new TimeoutException("Firmware upload timed out.")); };
            // An error raises onFwUploadError. A normal finish raises onFwUploadCompleted with the
            // worker's arguments, and a cancelled upload raises neither.
            _firmwareUploadThread.RunWorkerCompleted += (s, e) =>
            {
                if (e.Error != null)
                {
                    FwUploadErrorEventHandler h = onFwUploadError;
                    if (h != null) h(e.Error);
                }
                else if (!e.Cancelled)
                {
                    FwUploadCompletedEventHandler h = onFwUploadCompleted;
                    if (h != null) h(((FirmwareUploadThread)s).UploadCompletedEventArgs);
                }
            };
            _firmwareUploadThread.RunWorkerAsync();
        }

        public Database GetDatabaseSize()
        {
            return new DatabaseOperations(Connection).GetSize();
        }

        public Database GetDatabase()
        {
            return new DatabaseOperations(Connection).GetDatabase();
        }

        /// <summary>
        /// Sends a database file in the background: onDbUploadStatus (percent), then
        /// onDbUploadCompleted ("Success"/"Fail") or onDbUploadError.
        /// </summary>
        public void UploadDB(string filename)
        {
            // Same flow as UploadFW: check the file, tell the terminal, then start the worker. No
            // force flag is involved.
            if (!File.Exists(filename))
                throw new FileNotFoundException("Database file not found.", filename);

            DatabaseOperations databaseOperations = new DatabaseOperations(Connection);
            databaseOperations.UploadDB();

            _databaseUploadThread = new DatabaseUploadThread(databaseOperations);
            _databaseUploadThread.Filename = filename;
            _databaseUploadThread.ProgressStatusEvent += percent => { DbUploadStatusEventHandler h = onDbUploadStatus; if (h != null) h(percent); };
            // Database upload timeouts also arrive as a TimeoutException on the error event.
            _databaseUploadThread.TimeOutEvent += () => { DbUploadErrorEventHandler h = onDbUploadError; if (h != null) h(new TimeoutException("Database upload timed out.")); };
            // Same outcome rules as the firmware upload: error, then completed unless cancelled.
            _databaseUploadThread.RunWorkerCompleted += (s, e) =>
            {
                if (e.Error != null)
                {
                    DbUploadErrorEventHandler h = onDbUploadError;
                    if (h != null) h(e.Error);
                }
                else if (!e.Cancelled)
                {
                    DbUploadCompletedEventHandler h = onDbUploadCompleted;
                    if (h != null) h(((DatabaseUploadThread)s).UploadCompletedEventArgs);
                }
            };
            _databaseUploadThread.RunWorkerAsync();
        }

        #endregion

        #region USB, communication mode, server push (native client only)

        public string[] GetUSBDeviceList()
        {
            // This client has no USB devices, so the list is empty and IsUsbConnected is false.
            return new string[0];
        }

        public bool IsUsbConnected()
        {
            return false;
        }

        public bool ConnectUSBDevice(string port)
        {
            throw new NotSupportedException("USB devices need the native client (" + ClientType.UMX_C_Wrapper + ").");
        }

        public bool ReconnectUsbDevice()
        {
            throw new NotSupportedException("USB devices need the native client (" + ClientType.UMX_C_Wrapper + ").");
        }

        public UMX_COMM_MODE GetCommMode()
        {
            // Only network mode exists here. SetCommMode accepts it as a no-op and throws for
            // anything else.
            return UMX_COMM_MODE.UMXC_MODE_NETWORK;
        }

        public void SetCommMode(UMX_COMM_MODE mode)
        {
            if (mode != UMX_COMM_MODE.UMXC_MODE_NETWORK)
                throw new NotSupportedException("USB devices need the native client (" + ClientType.UMX_C_Wrapper + ").");
        }

        public void StartPushServer(int port)
        {
            throw new NotSupportedException("The push server needs the native client (" + ClientType.UMX_C_Wrapper + ").");
        }

        #endregion

        #region Access schedule

        /// <summary>
        /// The -1 defaults are passed to the operations unchanged.
        /// </summary>
        public List<ScheduleTime> GetAccessScheduleTime(int id = -1, int idx = -1)
        {
            return new ScheduleOperations(Connection).GetScheduleTime(id, idx);
        }

        public void AddAccessScheduleTime(List<ScheduleTime> data)
        {
            new ScheduleOperations(Connection).AddScheduleTimes(data);
        }

        public void UpdateAccessScheduleTime(ScheduleTime data)
        {
            new ScheduleOperations(Connection).UpdateScheduleTime(data);
        }

        public void DeleteAccessScheduleTime(int id, int idx = -1)
        {
            new ScheduleOperations(Connection).DeleteScheduleTime(id, idx);
        }

        public List<Schedule> GetAccessSchedule(int id = -1, int idx = -1)
        {
            return new ScheduleOperations(Connection).GetScheduleInfo(id, idx);
        }

        public void AddAccessSchedule(List<Schedule> data)
        {
            new ScheduleOperations(Connection).AddScheduleInfos(data);
        }

        public void UpdateAccessSchedule(Schedule data)
        {
            new ScheduleOperations(Connection).UpdateScheduleInfo(data);
        }

        public void DeleteAccessSchedule(int id, int idx = -1)
        {
            new ScheduleOperations(Connection).DeleteScheduleInfo(id, idx);
        }

        public List<SpecialDay> GetAccessSpecialdays()
        {
            return new ScheduleOperations(Connection).GetSpecialdayInfos();
        }

        public List<SpecialDay> GetAccessSpecialday(Schedule_Type type, string uuid, string date = "")
        {
            // The type is sent as its integer value in text form, for example an enum value of 2
            // becomes "2". An empty date is passed as given.
            return new ScheduleOperations(Connection).GetSpecialdayInfo(((int)type).ToString(), uuid, date);
        }

        public void AddAccessSpecialday(List<SpecialDay> data)
        {
            new ScheduleOperations(Connection).AddSpecialdayInfos(data);
        }

        public void UpdateAccessSpecialday(SpecialDay data)
        {
            new ScheduleOperations(Connection).UpdateSpecialdayInfo(data);
        }

        public void DeleteAccessSpecialday(Schedule_Type type, string uuid, string date = "")
        {
            // Uses the same type-to-text conversion as GetAccessSpecialday.
            new ScheduleOperations(Connection).DeleteSpecialdayInfo(((int)type).ToString(), uuid, date);
        }

        public void UpdateDeviceSchedule(int schedule)
        {
            new ScheduleOperations(Connection).UpdateDeviceSchedule(schedule);
        }

        public void ClearAccessSchedule()
        {
            new ScheduleOperations(Connection).DeleteAllSchedule();
        }

        /// <summary>
        /// The _Demo methods forward to the matching _Demo operations with their arguments
        /// unchanged.
        /// </summary>
        public List<ScheduleTime> GetAccessScheduleTime_Demo(int idx)
        {
            return new ScheduleOperations(Connection).GetScheduleType_Demo(idx);
        }

        public void DeleteAccessScheduleTime_Demo(int idx)
        {
            new ScheduleOperations(Connection).DeleteScheduleTime_Demo(idx);
        }

        public void DeleteAccessSchedule_Demo(int id, int idx)
        {
            new ScheduleOperations(Connection).DeleteScheduleInfo_Demo(id, idx);
        }

        #endregion

        #region Discovery

        /// <summary>
        /// Broadcasts the discovery probe (or sends it to band); each terminal that answers comes
        /// once through onDiscoveryResult.
        /// </summary>
        public void StartSearchDevice(string band = "")
        {
            lock (thisLock)
            {
                // The manager and its result handler are created once. Further calls reuse them
                // and send the probe again, so results are not subscribed twice.
                if (_discoveryManager == null)
                {
                    _discoveryManager = new DiscoveryManager();
                    _discoveryManager.OnReceiveMessage += msg =>
                    {
                        // The event is read when each answer arrives, so a handler added after the
                        // search starts still receives later answers.
                        DiscoveryEventHandler handler = onDiscoveryResult;
                        if (handler != null)
                            handler(msg);
                    };
                }
                // The default band is an empty string, which is passed to Send unchanged.
                _discoveryManager.Send(band);
            }
        }

        public void StopSearchDevice()
        {
            lock (thisLock)
            {
                if (_discoveryManager != null)
                {
                    // Stopped and then cleared, so the next StartSearchDevice builds a fresh
                    // manager.
                    _discoveryManager.Stop();
                    _discoveryManager = null;
                }
            }
        }

        #endregion
    }
}
