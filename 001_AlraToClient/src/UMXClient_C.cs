/*
 * Drives one iris/face terminal through a native library handle and runs an optional in-process
 * matcher and a network discovery, each on a handle of its own. Open creates the library instance,
 * takes the terminal's lock, wires the operators' events into the client's events and starts the
 * monitors; Disconnect undoes this in reverse and clears the shared fields under thisLock. Most
 * calls go through the Connection property, so they need a successful Connect first and throw
 * LockStateException otherwise. Native callbacks arrive on library threads in ReceivedEvent,
 * ReceivedPushData, ReceivedDiscovery and ReceivedMatchResult, which read the operator fields
 * without the lock. Close releases discovery, connection and matcher in that order.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Runtime.InteropServices;
using AlraTo.Client.CLib_Operators;
using AlraTo.Client.Entities;
using AlraTo.Client.Enums;
using AlraTo.Client.Events;
using AlraTo.Client.Network;

namespace AlraTo.Client
{
    /// <summary>
    /// The client of the iris/face terminals that goes through the native preview library
    /// (UMX_C_Wrapper): one library instance (handle) per connection, the lock in
    /// UMXCLockingConnection, every call handed to the CLib operator of its group. What the terminal
    /// sends by itself (door status, match data, logs, previews, captures, cards, upload progress,
    /// a lost heartbeat) comes back through the library's EVENT_MSG callback and is turned into the
    /// client's events; the in-process matcher runs on the dispatcher library.
    /// </summary>
    public sealed class UMXClient_C : IUMXClient, IClient
    {
        /// <summary>
        /// Serializes Open, Disconnect, capture and card starts, the matcher's setup and teardown
        /// and discovery; Monitor locks are reentrant, so InitDispatcher may call DestroyDispatcher
        /// while holding it.
        /// </summary>
        private object thisLock = new object();

        /// <summary>
        /// Set by Open only once the lock is taken, and cleared by Disconnect; a non-null value
        /// means a library instance exists, though its lock may already be lost.
        /// </summary>
        internal UMXCLockingConnection _lockingConnection;

        /// <summary>
        /// The operators are created per connection in Open and destroyed in Disconnect; only these
        /// instances receive the library's callback data and raise events.
        /// </summary>
        private CameraOperator _cameraOperator;
        private ConfigOperator _configOperator;
        private ControlOperator _controlOperator;
        private MatchOperator _matchOperator;
        private LogOperator _logOperator;

        /// <summary>
        /// Zero when no matcher is running; every matcher call returns CMID_INVALID_HANDLE_ERR then
        /// instead of throwing.
        /// </summary>
        private IntPtr _dispatcherHandle = IntPtr.Zero;
        /// <summary>
        /// Zero when no discovery is running; StartSearchDevice creates it on demand and
        /// StopSearchDevice clears it.
        /// </summary>
        private IntPtr _discoveryHandle = IntPtr.Zero;

        /// <summary>
        /// The libraries keep these as native function pointers, so they live as long as the client.
        /// </summary>
        private UMXPrevLib.UMXC_Callback_Func _eventCallback;
        private UMXPrevLib.UMXC_PushServer_Callback_Func _pushCallback;
        private UMXPrevLib.UMXC_Discovery_Callback_Func _discoveryCallback;
        private DispatcherLib.CMID_Callback _matchResultCallback;

        /// <summary>
        /// Each callback method is wrapped in a delegate once and kept in a field, so the delegate
        /// passed to native code is the same object for the client's whole life.
        /// </summary>
        public UMXClient_C()
        {
            // Capture defaults: raw and image data on, no vertical flip, both YUV subsampling
            // modes on; they are copied into the camera operator on each StartCapture.
            RawData = true;
            ImageData = true;
            VerticalFlip = false;
            YUVSub2Mode = true;
            FaceYUVSub2Mode = true;
            _eventCallback = ReceivedEvent;
            _pushCallback = ReceivedPushData;
            _discoveryCallback = ReceivedDiscovery;
            _matchResultCallback = ReceivedMatchResult;
        }

        #region Events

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
        public bool TCPPreviewMode { get; set; }

        /// <summary>
        /// Whether a running capture also sends preview images (onPreviewImage).
        /// </summary>
        public bool PreviewData { get; set; } = true;

        /// <summary>
        /// Fixed for this class; NotInLibrary names the other client type for the calls this one
        /// cannot make.
        /// </summary>
        public ClientType ClientType
        {
            get { return ClientType.UMX_C_Wrapper; }
        }

        #endregion

        #region Connection

        /// <summary>
        /// Both monitors default to 1000 ms and the heartbeat to 5000 ms.
        /// </summary>
        public bool Connect(string ipAddress, string serialNumber, bool checkSNEnabled, bool matchMonitor = true, bool doorMonitor = true, bool heartBeat = false, int timeout = -1, bool usbMode = false, bool ssl = false, string id = "", string pwd = "")
        {
            return Connect(ipAddress, serialNumber, checkSNEnabled, matchMonitor, 1000, doorMonitor, 1000, heartBeat, 5000, timeout, usbMode, ssl, id, pwd);
        }

        /// <summary>
        /// A plain Connect fails (returns false) when another client already holds the terminal's
        /// lock.
        /// </summary>
        public bool Connect(string ipAddress, string serialNumber, bool checkSNEnabled, bool matchMonitor, int matchMonitorInterval, bool doorMonitor, int doorMonitorInterval, bool heartBeat, int heartBeatInterval, int timeout = -1, bool usbMode = false, bool ssl = false, string id = "", string pwd = "")
        {
            return Open(false, ipAddress, serialNumber, checkSNEnabled, matchMonitor, matchMonitorInterval, doorMonitor, doorMonitorInterval, heartBeat, heartBeatInterval, usbMode, ssl, id, pwd);
        }

        /// <summary>
        /// Takes the lock even when another client holds it, with the same default intervals as
        /// Connect.
        /// </summary>
        public bool StealConnect(string ipAddress, string serialNumber, bool checkSNEnabled, bool matchMonitor = true, bool doorMonitor = true, bool heartBeat = false, int timeout = -1, bool usbMode = false, bool ssl = false, string id = "", string pwd = "")
        {
            return StealConnect(ipAddress, serialNumber, checkSNEnabled, matchMonitor, 1000, doorMonitor, 1000, heartBeat, 5000, timeout, usbMode, ssl, id, pwd);
        }

        public bool StealConnect(string ipAddress, string serialNumber, bool checkSNEnabled, bool matchMonitor, int matchMonitorInterval, bool doorMonitor, int doorMonitorInterval, bool heartBeat, int heartBeatInterval = 1000, int timeout = -1, bool usbMode = false, bool ssl = false, string id = "", string pwd = "")
        {
            // Only the steal flag differs from Connect.
            return Open(true, ipAddress, serialNumber, checkSNEnabled, matchMonitor, matchMonitorInterval, doorMonitor, doorMonitorInterval, heartBeat, heartBeatInterval, usbMode, ssl, id, pwd);
        }

        /// <summary>
        /// Makes the library instance, registers the event callback, takes the lock (or steals it),
        /// checks the serial number when asked and starts the library's monitors. False when
        /// another client holds the lock. In USB mode ipAddress names the USB port.
        /// </summary>
        private bool Open(bool steal, string ipAddress, string serialNumber, bool checkSNEnabled, bool matchMonitor, int matchMonitorInterval, bool doorMonitor, int doorMonitorInterval, bool heartBeat, int heartBeatInterval, bool usbMode, bool ssl, string id, string pwd)
        {
            lock (thisLock)
            {
                // A reconnect on the same client first releases the previous instance and lock.
                if (IsConnected())
                    Disconnect();

                IntPtr handle = IntPtr.Zero;
                // The library fills handle in place; a zero result means it made no instance and
                // nothing has to be freed.
                UMXPrevLib.umxc_createUMXCPrev(ref handle);
                if (handle == IntPtr.Zero)
                    throw new InvalidOperationException("The native library could not make an instance.");

                UMXCLockingConnection connection;
                try
                {
                    connection = new UMXCLockingConnection(ipAddress, handle);
                }
                catch (Exception ex) when (ex is FormatException || ex is OverflowException || ex is NullReferenceException)
                {
                    // No connection owns the handle yet, so it is destroyed here before the host
                    // error is thrown.
                    UMXPrevLib.umxc_destroyUMXCPrev(handle);
                    throw new InvalidHostException(ipAddress);
                }

                try
                {
                    // The event callback is registered before any request, so answers to the lock
                    // request and to the monitors can already reach ReceivedEvent.
                    UMXPrevLib.umxc_callbackRegistry(handle, _eventCallback, VerticalFlip, RawData, true);
                    if (usbMode)
                    {
                        // USB mode switches the instance to USB and connects the port named by
                        // ipAddress before the lock is requested.
                        connection.HandleException(UMXPrevLib.umxc_setMode(handle, UMX_COMM_MODE.UMXC_MODE_USB));
                        if (!new UsbOperator(handle).Connect(ipAddress))
                            throw new DeviceNotFoundException(ipAddress);
                    }
                    connection.SetSSL(ssl);
                    if (steal)
                        connection.StealLock(id, pwd);
                    else
                        connection.TryLock(id, pwd);
                }
                catch (LockStateException) when (connection.LockState == LockState.LockHeldByAnother)
                {
                    connection.Close();
                    return false;
                }
                catch (System.ServiceModel.CommunicationException)
                {
                    connection.Close();
                    throw new DeviceNotFoundException(ipAddress);
                }
                catch
                {
                    connection.Close();
                    throw;
                }

                // Stored before the serial check so that Disconnect, which reads this field, can
                // release the lock and the instance if anything below fails.
                _lockingConnection = connection;
                IPAddress = ipAddress;

                string deviceSerial;
                try
                {
                    _configOperator = new ConfigOperator(connection);
                    CameraConfiguration config = _configOperator.GetCameraConfig();
                    // The serial number reported by the terminal's camera configuration, or null
                    // when none came back.
                    deviceSerial = config != null ? config.SerialNumber : null;
                }
                catch
                {
                    Disconnect();
                    throw;
                }
                // The comparison ignores case, and a terminal reporting no serial fails it unless
                // serialNumber is null too.
                if (checkSNEnabled && !string.Equals(deviceSerial, serialNumber, StringComparison.OrdinalIgnoreCase))
                {
                    Disconnect();
                    throw new InvalidSerialNumberException(serialNumber, deviceSerial);
                }
                // The terminal's own serial wins; the caller's value is kept only when the
                // terminal gave none, and Stamp puts it on every event.
                SerialNumber = deviceSerial ?? serialNumber;

                // Operators are wired after the serial check, so no event reaches callers from a
                // terminal that was rejected.
                _cameraOperator = new CameraOperator(connection);
                _cameraOperator.onPreviewImage += e => onPreviewImage?.Invoke(Stamp(e));
                _cameraOperator.onCaptureCompleted += e => onCaptureCompleted?.Invoke(Stamp(e));
                _cameraOperator.onCaptureTimedOut += () => onCaptureTimedOut?.Invoke();
                _controlOperator = new ControlOperator(connection);
                _controlOperator.onCardReadCompleted += card => onCardReadCompleted?.Invoke(card);
                _controlOperator.onCardReadTimedOut += () => onCardReadTimedOut?.Invoke();
                _configOperator.onDoorStatus += e => onDoorStatus?.Invoke(Stamp(e));
                _matchOperator = new MatchOperator(connection);
                _matchOperator.onMatchData += e => onMatchData?.Invoke(Stamp(e));
                _logOperator = new LogOperator(connection);
                _logOperator.onMatchLog += e => onMatchLog?.Invoke(Stamp(e));
                _logOperator.onAccessEventLog += e => onAccessEventLog?.Invoke(Stamp(e));
                _logOperator.onDeviceEventLog += e => onDeviceEventLog?.Invoke(Stamp(e));

                // The heartbeat operator is not kept; Disconnect stops the heartbeat directly on
                // the handle.
                if (heartBeat)
                    new HeartBeatOperator(connection).StartAutoHeartBeat(true, heartBeatInterval);
                // Monitors start last, when every operator their answers are routed to already
                // exists.
                if (doorMonitor)
                    _configOperator.StartDoorMonitor(true, doorMonitorInterval);
                if (matchMonitor)
                    _matchOperator.StartMatchMonitor(true, matchMonitorInterval);

                OnDeviceStatus("Connected");
                return true;
            }
        }

        public bool IsConnected()
        {
            // A lock marked Broken by a failed heartbeat reads as disconnected even though the
            // connection is still held until Disconnect.
            return _lockingConnection != null && _lockingConnection.LockState == LockState.Locked;
        }

        /// <summary>
        /// Stops the library's monitors, gives the lock back and destroys the library instance. A
        /// lock already lost is not given back.
        /// </summary>
        public void Disconnect()
        {
            lock (thisLock)
            {
                UMXCLockingConnection connection = _lockingConnection;
                if (connection == null)
                    return;

                // The three library monitors are stopped unconditionally; stopping one that never
                // started is passed to the library as well.
                IntPtr handle = connection.PrevHandle;
                UMXPrevLib.umxc_autoHeartBeat(handle, false, 0);
                UMXPrevLib.umxc_autoDoorStatusMonitor(handle, false, 0);
                UMXPrevLib.umxc_autoMatchMonitor(handle, false, 0);
                // Operators are destroyed and the fields cleared before the lock is given back, so
                // callbacks arriving meanwhile hit the null checks in ReceivedEvent and are
                // dropped.
                foreach (OperatorBase op in new OperatorBase[] { _cameraOperator, _controlOperator, _configOperator, _matchOperator, _logOperator })
                {
                    if (op != null)
                        op.Destroy();
                }
                _cameraOperator = null;
                _controlOperator = null;
                _configOperator = null;
                _matchOperator = null;
                _logOperator = null;
                _lockingConnection = null;

                try
                {
                    // A lock marked Broken or never taken is not given back; the connection is
                    // closed in every case, even when Unlock throws.
                    if (connection.LockState == LockState.Locked)
                        connection.Unlock();
                }
                finally
                {
                    connection.Close();
                }
            }
        }

        public void Close()
        {
            // Each part is released independently, so Close works whether or not Connect or
            // InitDispatcher were ever called.
            StopSearchDevice();
            Disconnect();
            DestroyDispatcher();
        }

        /// <summary>
        /// Goes through Connection, so it needs a live connection and throws LockStateException
        /// before Connect.
        /// </summary>
        public void ChangeLoginPassword(String id, String pwd, String new_pwd)
        {
            Connection.ChangePassword(id, pwd, new_pwd);
        }

        /// <summary>
        /// The connection the operators run on; before Connect (or after Disconnect) every call ends
        /// in LockStateException.
        /// </summary>
        internal UMXCLockingConnection Connection
        {
            get
            {
                // Read once into a local so a Disconnect on another thread cannot null it between
                // the check and the return.
                UMXCLockingConnection connection = _lockingConnection;
                if (connection == null)
                    throw new LockStateException(IPAddress);
                return connection;
            }
        }

        private void OnDeviceStatus(string status)
        {
            // Raised with "Connected" at the end of Open and with "Disconnected" on a heartbeat
            // failure.
            onDeviceStatus?.Invoke(Stamp(new DeviceStatusEventArgs() { Status = status }));
        }

        /// <summary>
        /// Event arguments name the terminal they come from.
        /// </summary>
        private T Stamp<T>(T args) where T : ClientInfo
        {
            // IPAddress is always this client's; a SerialNumber already set on the arguments (a
            // push from another terminal) is kept, otherwise this terminal's is filled in.
            args.IPAddress = IPAddress;
            args.SerialNumber = args.SerialNumber ?? SerialNumber;
            return args;
        }

        #endregion

        #region Callback dispatch

        /// <summary>
        /// The library's callback: msg.type names the request the data answers (UMXC_EVENT_MSG),
        /// msg.retData points at the answer's struct, msg.ret is its status. Each answer goes to the
        /// operator that turns it into the client's event. Runs on the library's thread; nothing
        /// may escape into native code.
        /// </summary>
        private void ReceivedEvent(EVENT_MSG msg)
        {
            try
            {
                // Treated as success: the library's success code and HTTP 200, 201 and 204.
                bool success = IsSuccess(msg.ret);
                switch (msg.type)
                {
                    case (int)UMXC_EVENT_MSG.UMXC_HTTPREQ_CONFIG_DOORSTATUS_DATA:
                        // The operator null checks drop answers that arrive before Open wires the
                        // operators or after Disconnect clears them.
                        if (success && _configOperator != null)
                            _configOperator.ReceivedDoorData(Read<DOOR_STATUS_DATA>(msg.retData));
                        break;

                    case (int)UMXC_EVENT_MSG.UMXC_HTTPREQ_PREVIEW:
                        // With PreviewData off, preview frames are dropped here as well as
                        // switched off in StartCapture.
                        if (success && PreviewData && _cameraOperator != null)
                            _cameraOperator.ReceivedPrevData(Read<PREVIEW_DATA>(msg.retData));
                        break;

                    case (int)UMXC_EVENT_MSG.UMXC_HTTPREQ_BIOMETRIC_DATA_VER1:
                    case (int)UMXC_EVENT_MSG.UMXC_HTTPREQ_BIOMETRIC_DATA_VER2:
                        if (_cameraOperator == null)
                            break;
                        // A failed capture is reported once through onCaptureError without reading
                        // retData, which may hold nothing for a failure.
                        if (!success)
                        {
                            onCaptureError?.Invoke(new InvalidOperationException("The capture failed on " + IPAddress + " (" + msg.ret + ")."));
                            break;
                        }
                        // The two biometric versions use different structs, so the message type
                        // picks both the struct and the operator method.
                        if (msg.type == (int)UMXC_EVENT_MSG.UMXC_HTTPREQ_BIOMETRIC_DATA_VER1)
                            _cameraOperator.ReceivedBioDataVer1(Read<BIOMETRIC_DATA_VER1_COLLECTION>(msg.retData));
                        else
                            _cameraOperator.ReceivedBioDataVer2(Read<BIOMETRIC_DATA_VER2_COLLECTION>(msg.retData));
                        break;

                    case (int)UMXC_EVENT_MSG.UMXC_HTTPREQ_MATCH_DATA:
                        if (success && _matchOperator != null)
                            _matchOperator.ReceivedMatchData(Read<MATCH_DATA_COLLECTION>(msg.retData));
                        break;

                    case (int)UMXC_EVENT_MSG.UMXC_HTTPREQ_LOG:
                        if (success && _logOperator != null)
                            _logOperator.ReceivedLogData(Read<LOG_DATA>(msg.retData));
                        break;

                    case (int)UMXC_EVENT_MSG.UMXC_HTTPREQ_CONTROL_CARD_DATA:
                        if (_controlOperator == null)
                            break;
                        // A failed card read becomes onCardReadError instead of
                        // onCardReadCompleted.
                        if (success)
                            _controlOperator.ReceivedCardData(Read<CARD_DATA>(msg.retData));
                        else
                            onCardReadError?.Invoke(new InvalidOperationException("The card read failed on " + IPAddress + " (" + msg.ret + ")."));
                        break;

                    case (int)UMXC_EVENT_MSG.UMXC_HTTPREQ_UPDATE_PROGRESS:
                        // Progress carries a value read from a PROGRESS_DATA struct; a failure
                        // status becomes onFwUploadError.
                        if (success)
                            onFwUploadStatus?.Invoke(Read<PROGRESS_DATA>(msg.retData).value);
                        else
                            onFwUploadError?.Invoke(new InvalidOperationException("The firmware upload failed on " + IPAddress + " (" + msg.ret + ")."));
                        break;

                    case (int)UMXC_EVENT_MSG.UMXC_HTTPREQ_UPDATE_DONE:
                        // The final answer is reported as the text "Success" or "Fail" according
                        // to msg.ret.
                        onFwUploadCompleted?.Invoke(success ? "Success" : "Fail");
                        break;

                    case (int)UMXC_EVENT_MSG.UMXC_HTTPREQ_DB_UPLOAD_PROGRESS:
                        // Same pattern as the firmware upload, on the database events.
                        if (success)
                            onDbUploadStatus?.Invoke(Read<PROGRESS_DATA>(msg.retData).value);
                        else
                            onDbUploadError?.Invoke(new InvalidOperationException("The database upload failed on " + IPAddress + " (" + msg.ret + ")."));
                        break;

                    case (int)UMXC_EVENT_MSG.UMXC_HTTPREQ_DB_UPLOAD_DONE:
                        onDbUploadCompleted?.Invoke(success ? "Success" : "Fail");
                        break;

                    case (int)UMXC_EVENT_MSG.UMXC_HTTPREQ_HEART_BEAT:
                        // Successful heartbeats are silent; only a failure is acted on.
                        if (!success)
                            ReceivedHeartBeatFailure(msg.ret);
                        break;

                    default:
                        // A failed request with no case of its own is reported generically, e.g.
                        // "Request 5 failed on <address> (500)."; successful ones are ignored.
                        if (!success)
                            onCALTANORException?.Invoke(Stamp(new CALTANORExceptionEventArgs() { Message = string.Format("Request {0} failed on {1} ({2}).", msg.type, IPAddress, msg.ret) }));
                        break;
                }
            }
            catch (Exception ex)
            {
                // Every exception, including Read's on a zero pointer or one thrown by an event
                // handler, is turned into onCALTANORException instead of returning into native
                // code.
                onCALTANORException?.Invoke(Stamp(new CALTANORExceptionEventArgs() { Message = ex.Message }));
            }
        }

        /// <summary>
        /// The library's heartbeat failed: a refused lock (401/403) means it was lost, anything
        /// else that the terminal no longer answers.
        /// </summary>
        private void ReceivedHeartBeatFailure(int status)
        {
            // After Disconnect there is nothing to mark, and the failure is ignored.
            UMXCLockingConnection connection = _lockingConnection;
            if (connection == null)
                return;

            // The connection stays held; IsConnected turns false only for 401 or 403, and
            // Disconnect is still needed to close it, skipping Unlock when the lock is Broken.
            if (status == 401 || status == 403)
                connection.LockState = LockState.Broken;
            else
                connection.NetState = false;
            OnDeviceStatus("Disconnected");
            // The reason names either the lost lock or the status the terminal failed with, e.g.
            // "(500)".
            onDisconnected?.Invoke(Stamp(new DisconnectedEventArgs() { Reason = status == 401 || status == 403 ? "The lock on the device was lost." : "The device " + IPAddress + " does not answer (" + status + ")." }));
        }

        private static bool IsSuccess(int status)
        {
            return status == UMXResult.UMXC_RET_SUCCESS || status == UMXResult.UMXC_HTTP_RESP_OK
                || status == UMXResult.UMXC_HTTP_RESP_CREATED || status == UMXResult.UMXC_HTTP_RESP_NO_CONTENT;
        }

        private static T Read<T>(IntPtr data)
        {
            // A zero pointer for a success answer throws, which ReceivedEvent reports through
            // onCALTANORException.
            if (data == IntPtr.Zero)
                throw new InvalidOperationException("The library sent " + typeof(T).Name + " without data.");
            // Copies the native struct into a managed value; the native memory is not freed here.
            return (T)Marshal.PtrToStructure(data, typeof(T));
        }

        /// <summary>
        /// A terminal's push after a capture: the common head, then images (IDENTIFY_IMAGE) or
        /// features.
        /// </summary>
        private void ReceivedPushData(UNION_MSG data)
        {
            try
            {
                // The push buffer is laid out as the common head followed directly by the
                // type-specific body, which starts headSize bytes in.
                int headSize = Marshal.SizeOf(typeof(SERVER_PUSH_COMMON));
                // Pinned so the managed buffer can be read as native memory at a fixed address;
                // freed in finally whatever happens.
                GCHandle pin = GCHandle.Alloc(data.tmplate, GCHandleType.Pinned);
                try
                {
                    IntPtr head = pin.AddrOfPinnedObject();
                    SERVER_PUSH_COMMON common = (SERVER_PUSH_COMMON)Marshal.PtrToStructure(head, typeof(SERVER_PUSH_COMMON));
                    PushCaptureDataEventArgs args = new PushCaptureDataEventArgs();
                    // The serial comes from the push itself, and Stamp keeps it, so a push from
                    // another terminal is labelled with that terminal's serial.
                    args.SerialNumber = UMXUtil.GetString(common.serialNo);
                    args.Mac = UMXUtil.GetString(common.mac);
                    args.OperationMode = common.operationMode;
                    args.IdentifyKind = common.identifyKind;
                    IntPtr body = IntPtr.Add(head, headSize);
                    // IDENTIFY_IMAGE carries only a face image; any other kind is read as
                    // features, with an optional face image.
                    if (common.identifyKind == (int)UMXServerPushType.IDENTIFY_IMAGE)
                    {
                        SERVER_PUSH_IMG_TYPE image = (SERVER_PUSH_IMG_TYPE)Marshal.PtrToStructure(body, typeof(SERVER_PUSH_IMG_TYPE));
                        // A face image is copied only when both a pointer and a positive size
                        // came; otherwise FaceImage stays unset.
                        if (image.capturedFaceImgData != IntPtr.Zero && image.irisCapturedFaceImgSize > 0)
                            args.FaceImage = UMXUtil.GetImage(UMXUtil.GetByte(image.capturedFaceImgData, image.irisCapturedFaceImgSize));
                    }
                    else
                    {
                        SERVER_PUSH_FET_TYPE feature = (SERVER_PUSH_FET_TYPE)Marshal.PtrToStructure(body, typeof(SERVER_PUSH_FET_TYPE));
                        args.LeftFeature = feature.leftFeature;
                        args.RightFeature = feature.rightFeature;
                        if (feature.capturedFaceImgData != IntPtr.Zero && feature.irisCapturedFaceImgSize > 0)
                            args.FaceImage = UMXUtil.GetImage(UMXUtil.GetByte(feature.capturedFaceImgData, feature.irisCapturedFaceImgSize));
                    }
                    // Raised while the buffer is still pinned; handlers should copy what they
                    // keep.
                    onPushCaptureData?.Invoke(Stamp(args));
                }
                finally
                {
                    pin.Free();
                }
            }
            catch (Exception ex)
            {
                onCALTANORException?.Invoke(Stamp(new CALTANORExceptionEventArgs() { Message = ex.Message }));
            }
        }

        private void ReceivedDiscovery(DISCOVERY_MSG msg)
        {
            // Copies the library's answer field by field; ota_ver lands in FileName and if_name in
            // Name.
            DiscoveryMessage result = new DiscoveryMessage();
            result.AppVersion = msg.app_ver;
            result.BootVersion = msg.boot_ver;
            result.Command = msg.cmd;
            result.SerialNumber = msg.device_id;
            result.DHCP = msg.dhcp;
            result.FileName = msg.ota_ver;
            result.FirmwareVersion = msg.fw_ver;
            result.FPGA_fps = msg.fpga_fps;
            result.Gateway = msg.gw;
            result.HardwareVersion = msg.hw_ver;
            result.IP = msg.ip;
            result.KernelVersion = msg.kernel_ver;
            result.Mac = msg.mac;
            result.Model = msg.model;
            result.Name = msg.if_name;
            result.RecoveryVersion = msg.recovery_ver;
            result.RootVersion = msg.root_ver;
            result.Site = msg.site;
            result.Subnet = msg.subnet;
            result.Template = msg.tmplate;
            // Unlike the other callbacks, discovery results are not stamped and carry the
            // answering terminal's own serial and address.
            onDiscoveryResult?.Invoke(result);
        }

        /// <summary>
        /// The asynchronous matcher's answers: one MatchResult per filled slot.
        /// </summary>
        private void ReceivedMatchResult(CMI_RESULT_INFO info)
        {
            // Copied once so a handler removed on another thread cannot turn null during the loop;
            // without a handler the answer is dropped.
            MatchResultEventHandler handler = onMatchResult;
            if (handler == null || info.seqNo == null)
                return;

            for (int i = 0; i < info.seqNo.Length; i++)
            {
                string uuid = UMXUtil.GetString(info.uuid[i].value);
                // A slot with seqNo 0 and no uuid is empty; e.g. seqNo [7, 0] with uuids ["A", ""]
                // raises one MatchResult, for 7.
                if (info.seqNo[i] == 0 && string.IsNullOrEmpty(uuid))
                    continue;
                // The same index i picks seqNo, eye, uuid, score and echo, so every slot's values
                // come from parallel arrays.
                handler(new MatchResult() { SeqNo = info.seqNo[i], WhichEye = info.whichEye[i], UUID = uuid, Score = info.score[i], Echo = UMXUtil.GetString(info.echo[i].value) });
            }
        }

        #endregion

        #region Users, subjects, faces

        public void AddUser(User usr)
        {
            // Each call builds a fresh operator on the current connection; only the operators made
            // in Open receive callback data.
            new UserOperator(Connection).AddUser(usr);
        }

        /// <summary>
        /// The library has no user deletion: the user's faces, subject and user info go one by one.
        /// </summary>
        public void DeleteUser(String uuid)
        {
            // Faces first, then the subject, then the user info; a failure partway stops there and
            // leaves the later parts in place.
            FaceOperator faceOperator = new FaceOperator(Connection);
            foreach (Face face in faceOperator.GetFaces(uuid))
            {
                faceOperator.DeleteFace(uuid, face.SubId);
            }
            new SubjectOperator(Connection).DeleteSubject(uuid);
            new UserOperator(Connection).DeleteUserInfoByUUID(uuid);
        }

        /// <summary>
        /// Deletes every user of the user list, one by one.
        /// </summary>
        public void DeleteAllUsers()
        {
            // The list is read once; a failure on one user stops the loop and users already
            // deleted stay deleted.
            foreach (UserSimple user in GetAllUserList())
            {
                DeleteUser(user.UserUUID);
            }
        }

        public void AddFace(Face face)
        {
            new FaceOperator(Connection).AddFace(face);
        }

        public void DeleteFace(String faceUID, int subId)
        {
            new FaceOperator(Connection).DeleteFace(faceUID, subId);
        }

        public void UpdateFace(Face face)
        {
            new FaceOperator(Connection).UpdateFace(face);
        }

        public List<Face> GetFaces(String userUID)
        {
            return new FaceOperator(Connection).GetFaces(userUID);
        }

        public List<Face> GetAllFaces()
        {
            // GetFaces() below is the same call under the interface's other name.
            return new FaceOperator(Connection).GetAllFaces();
        }

        public List<Face> GetFaces()
        {
            return GetAllFaces();
        }

        public void AddSubject(Subject subject)
        {
            new SubjectOperator(Connection).AddSubject(subject);
        }

        public void DeleteSubject(String subjectUID)
        {
            new SubjectOperator(Connection).DeleteSubject(subjectUID);
        }

        public void UpdateSubject(Subject subject)
        {
            new SubjectOperator(Connection).UpdateSubject(subject);
        }

        public Subject GetSubject(String userUID)
        {
            return new SubjectOperator(Connection).GetSubject(userUID);
        }

        public List<Subject> GetAllSubjects()
        {
            // GetSubjects() below returns the same list.
            return new SubjectOperator(Connection).GetAllSubjects();
        }

        public List<Subject> GetSubjects()
        {
            return GetAllSubjects();
        }

        public String IsExistTemplate(Subject subject)
        {
            // Returns the library's answer text for the subject's template.
            return new SubjectOperator(Connection).CheckSubject(subject);
        }

        public List<UserSimple> GetAllUserList()
        {
            // GetUserList() below returns the same list, and DeleteAllUsers walks it.
            return new UserOperator(Connection).GetAllUsers();
        }

        public List<UserSimple> GetUserList()
        {
            return GetAllUserList();
        }

        public int GetRecordVersion()
        {
            // Read from the subject operator, not the user operator.
            return new SubjectOperator(Connection).GetRecordVersion();
        }

        public void VacuumSerivce()
        {
            new SubjectOperator(Connection).VacuumService();
        }

        public void AddUserInfo(UserInfo userinfo)
        {
            new UserOperator(Connection).AddUserInfo(userinfo);
        }

        public void DeleteUserInfo(String userUID)
        {
            // DeleteUserInfoByUUID below is the same call.
            new UserOperator(Connection).DeleteUserInfoByUUID(userUID);
        }

        public void DeleteUserInfoByUUID(string uuid)
        {
            DeleteUserInfo(uuid);
        }

        public List<UserInfo> GetAllUserInfo()
        {
            return new UserOperator(Connection).GetUserInfoList();
        }

        public UserInfo GetUserInfoByUUID(String uuid)
        {
            return new UserOperator(Connection).GetUserInfoByUUID(uuid);
        }

        public UserInfo GetUserInfoByCard(String card)
        {
            return new UserOperator(Connection).GetUserInfoByCard(card);
        }

        public void UpdateUserInfoByUUID(UserInfo userInfo)
        {
            new UserOperator(Connection).UpdateUserInfoByUUID(userInfo);
        }

        /// <summary>
        /// The library has no card list of its own: a user's card travels in the user info.
        /// </summary>
        public List<UserCard> GetUserCards(string uuid)
        {
            // Always throws NotSupportedException, before any connection check, as do the two card
            // methods below.
            throw NotInLibrary("User cards");
        }

        public void AddUserCards(string uuid, List<UserCard> data)
        {
            throw NotInLibrary("User cards");
        }

        public void DeleteUserCards(string uuid)
        {
            throw NotInLibrary("User cards");
        }

        public UserAuthPeriod GetUserAuthPeriod(string uuid)
        {
            return new UserOperator(Connection).GetUserAuthPeriod(uuid);
        }

        public void SetUserAuthPeriod(string uuid, string from, string to, bool used)
        {
            // The used flag travels as 1 or 0.
            new UserOperator(Connection).SetUserAuthPeriod(new UserAuthPeriod() { UserUUID = uuid, StartDateTime = from, EndDateTime = to, Used = used ? 1 : 0 });
        }

        public void UpdateUserAuthPeriod(string uuid, string from, string to, bool used)
        {
            new UserOperator(Connection).UpdateUserAuthPeriod(new UserAuthPeriod() { UserUUID = uuid, StartDateTime = from, EndDateTime = to, Used = used ? 1 : 0 });
        }

        public void DeleteUserAuthPeriod(string uuid)
        {
            new UserOperator(Connection).DeleteUserAuthPeriod(uuid);
        }

        private static NotSupportedException NotInLibrary(string what)
        {
            // The message names the other client type through the enum's text.
            return new NotSupportedException(what + " are not in the native library; use the REST client (" + ClientType.UMX_Native + ").");
        }

        #endregion

        #region Door, config, device

        public DoorSensor CurDoorStatus()
        {
            // The integer status is cast to DoorSensor as it stands.
            return (DoorSensor)new ConfigOperator(Connection).CurDoorStatus();
        }

        public void Relay(bool forced = false, int duration = 0)
        {
            // Passed through as given; duration 0 is left to the terminal to interpret.
            new ConfigOperator(Connection).Relay(forced, duration);
        }

        public bool GetConfigBool(string title)
        {
            return new ConfigOperator(Connection).GetConfigBool(title);
        }

        public float GetConfigFloat(string title)
        {
            return new ConfigOperator(Connection).GetConfigFloat(title);
        }

        public int GetConfigInt(string title)
        {
            return new ConfigOperator(Connection).GetConfigInt(title);
        }

        public string GetConfigString(string title)
        {
            return new ConfigOperator(Connection).GetConfigString(title);
        }

        public void SetConfigBool(string title, bool value)
        {
            new ConfigOperator(Connection).SetConfigBool(title, value);
        }

        public void SetConfigFloat(string title, float value)
        {
            new ConfigOperator(Connection).SetConfigFloat(title, value);
        }

        public void SetConfigInt(string title, int value)
        {
            new ConfigOperator(Connection).SetConfigInt(title, value);
        }

        public void SetConfigString(string title, string value)
        {
            new ConfigOperator(Connection).SetConfigString(title, value);
        }

        public void SetServerPushMode(bool used, string server_ip, int port)
        {
            new ConfigOperator(Connection).SetServerPush(used, server_ip, port);
        }

        public string GetVersion()
        {
            // The terminal's version; GetPrevVersion below reads the local library's instead.
            return new DeviceInfoOperator(Connection).GetVersion();
        }

        /// <summary>
        /// The version of the native preview library.
        /// </summary>
        public string GetPrevVersion()
        {
            // Needs no connection: the library fills the struct in place.
            VERSION_CONVERTER version = new VERSION_CONVERTER();
            UMXPrevLib.umxc_getUMXPrevVersion(ref version);
            return version.version;
        }

        public void SetDeviceTime(String time)
        {
            // Time text is passed through unchecked.
            new CameraOperator(Connection).SetDeviceTime(time);
        }

        public void Reboot()
        {
            new CameraOperator(Connection).Reboot();
        }

        public void PowerOff()
        {
            // Always throws NotSupportedException.
            throw NotInLibrary("Power off calls");
        }

        public void MatchTemplate(EnrolTemplate irisTemplate, String uuid, String name, String seqUid)
        {
            new CameraOperator(Connection).MatchTemplate(irisTemplate, uuid, name, seqUid);
        }

        public void ClearAPBStatus(string uuid)
        {
            // Clears one user's anti-passback state; ClearAPBStatusAll below clears everyone's.
            new ControlOperator(Connection).ClearAPBStatus(uuid);
        }

        public void ClearAPBStatusAll()
        {
            new ControlOperator(Connection).ClearAPBStatusAll();
        }

        public void RequestManualOperation(DeviceOperationStatus operation)
        {
            // The enum travels as its integer value, and GetManualOperationStatus casts the answer
            // back the same way.
            new ControlOperator(Connection).SetManualOperation((int)operation);
        }

        public DeviceOperationStatus GetManualOperationStatus()
        {
            return (DeviceOperationStatus)new ControlOperator(Connection).GetManualOperationStatus();
        }

        public void RequestManualRecStart(bool recStart)
        {
            new ControlOperator(Connection).RequestManualRequest(recStart);
        }

        public void SendAuthResult(string uuid, string name, bool result)
        {
            new ControlOperator(Connection).SendAuthResult(uuid, name, result);
        }

        #endregion

        #region Camera

        public CameraMode GetCameraMode()
        {
            // A terminal that returns no configuration reads as Unknown.
            CameraConfiguration config = new ConfigOperator(Connection).GetCameraConfig();
            if (config == null)
                return CameraMode.Unknown;
            return config.GetCameraMode();
        }

        public void SetCameraMode(CameraMode mode)
        {
            ConfigOperator configOperator = new ConfigOperator(Connection);
            // The current configuration is read and written back whole, so only Mode changes;
            // without one, a new default configuration is sent.
            CameraConfiguration config = configOperator.GetCameraConfig() ?? new CameraConfiguration();
            switch (mode)
            {
                case CameraMode.Recog:
                    // Recog uses the library's constant, while Enrol and Slave are written as
                    // literal text; StartReadCard compares Mode against "Slave" the same way.
                    config.Mode = UMXPrevLib.UMXC_RECOG_MODE;
                    break;
                case CameraMode.Enrol:
                    config.Mode = "Enrol";
                    break;
                case CameraMode.Slave:
                    config.Mode = "Slave";
                    break;
                default:
                    // Unknown and any undefined value are refused with their number, before
                    // anything is written.
                    throw new ArgumentException("Invalid camera mode " + (int)mode);
            }
            configOperator.SetCameraConfig(config);
        }

        public void SetTCPPreviewMode(bool on)
        {
            // Stored first so the next StartCapture copies it into the operator even if the call
            // below throws.
            TCPPreviewMode = on;
            Camera().SetTCPPreviewMode(on);
        }

        /// <summary>
        /// Starts the camera (Slave mode only); previews come through onPreviewImage, the capture
        /// through onCaptureCompleted, a timeout in seconds (> 0) through onCaptureTimedOut.
        /// </summary>
        public void StartCapture(bool faceMode = false, bool glassesMode = false, bool bothEyeMode = false, bool eitherEyeMode = false, bool faceFullResolution = false, bool recogMode = false, int timeout = -1)
        {
            lock (thisLock)
            {
                // Settings are copied on every start, so changes made between captures take effect
                // on the next one.
                CameraOperator cameraOperator = Camera();
                cameraOperator.RawData = RawData;
                cameraOperator.ImageData = ImageData;
                cameraOperator.VerticalFlip = VerticalFlip;
                cameraOperator.YUVSub2Mode = YUVSub2Mode;
                cameraOperator.FaceYUVSub2Mode = FaceYUVSub2Mode;
                cameraOperator.TCPPreviewMode = TCPPreviewMode;
                // PreviewData switches preview frames in the library; ReceivedEvent checks it
                // again as frames arrive.
                UMXPrevLib.umxc_setPreviewMode(Connection.PrevHandle, PreviewData, 10);
                cameraOperator.StartCapture(faceMode, glassesMode, bothEyeMode, eitherEyeMode, faceFullResolution, recogMode, timeout);
            }
        }

        public void StopCapture()
        {
            lock (thisLock)
            {
                // Camera() throws LockStateException when not connected.
                Camera().StopCapture();
            }
        }

        public bool IsCaptureStarted()
        {
            // Read without the lock; false whenever there is no connection.
            CameraOperator cameraOperator = _cameraOperator;
            return cameraOperator != null && cameraOperator.IsRunning();
        }

        /// <summary>
        /// The camera operator of the connection: it is the one the library's capture answers reach.
        /// </summary>
        private CameraOperator Camera()
        {
            // The lock state is checked before the operator, so a Broken lock throws even while
            // the operator still exists.
            Connection.CheckLockState();
            CameraOperator cameraOperator = _cameraOperator;
            if (cameraOperator == null)
                throw new LockStateException(IPAddress);
            return cameraOperator;
        }

        #endregion

        #region Card

        /// <summary>
        /// Starts reading a card (Slave mode only); the card comes through onCardReadCompleted, a
        /// timeout in seconds (> 0) ends the read with onCardReadTimedOut.
        /// </summary>
        public void StartReadCard(double timeout = -1)
        {
            lock (thisLock)
            {
                UMXCLockingConnection connection = Connection;
                CameraConfiguration config = new ConfigOperator(connection).GetCameraConfig();
                // Refused outside Slave mode; a missing configuration is reported with an empty
                // mode name.
                if (config == null || config.Mode != nameof(CameraMode.Slave))
                {
                    throw new InvalidCaptureModeException(config != null ? config.Mode : "");
                }
                // The timeout goes to the control operator as the double the caller gave.
                Control().StartReadCard(timeout);
            }
        }

        public void StopReadCard()
        {
            lock (thisLock)
            {
                Control().StopReadCard();
            }
        }

        public bool IsCardReadStarted()
        {
            ControlOperator controlOperator = _controlOperator;
            // False whenever there is no connection.
            return controlOperator != null && controlOperator.IsCardRunning();
        }

        private ControlOperator Control()
        {
            // Only a null check; the connection's lock state is not looked at here.
            ControlOperator controlOperator = _controlOperator;
            if (controlOperator == null)
                throw new LockStateException(IPAddress);
            return controlOperator;
        }

        #endregion

        #region Files and images

        /// <summary>
        /// Files travel through the library as base64 text.
        /// </summary>
        public byte[] LoadFileFromDevice(UploadFile index, string uuid = "")
        {
            UMXCLockingConnection connection = Connection;
            connection.CheckLockState();
            string file = "";
            // The library fills file as base64 text; a null uuid is sent as an empty string.
            int status = UMXPrevLib.umxc_downloadFile(connection.PrevHandle, Address(connection), connection.LockUID, (int)index, uuid ?? "", ref file);
            // A failure status is turned into an exception by the connection.
            connection.HandleException(status);
            // No file text gives an empty array rather than null.
            return string.IsNullOrEmpty(file) ? new byte[0] : Convert.FromBase64String(file);
        }

        public void SaveFileToDevice(UploadFile index, byte[] file, String uuid = "")
        {
            UMXCLockingConnection connection = Connection;
            connection.CheckLockState();
            // A null file is sent as an empty array; base64 grows the payload by a third, e.g.
            // 3000 bytes become 4000 characters.
            int status = UMXPrevLib.umxc_uploadFile(connection.PrevHandle, Address(connection), connection.LockUID, (int)index, Convert.ToBase64String(file ?? new byte[0]), uuid ?? "");
            connection.HandleException(status);
        }

        public void SaveBMP24ImageToDevice(UMXImage index, byte[] image, int width, int height)
        {
            UMXCLockingConnection connection = Connection;
            connection.CheckLockState();
            // Pixel data travels as base64 with its width and height; the dimensions are not
            // checked against the array length here.
            int status = UMXPrevLib.umxc_saveBMP24ImageToDevice(connection.PrevHandle, Address(connection), connection.LockUID, (int)index, Convert.ToBase64String(image ?? new byte[0]), width, height);
            connection.HandleException(status);
        }

        public void SaveBMP8ImageToDevice(UMXImage index, byte[] image, int width, int height)
        {
            UMXCLockingConnection connection = Connection;
            connection.CheckLockState();
            // Same as the 24-bit call through the library's 8-bit entry.
            int status = UMXPrevLib.umxc_saveBMP8ImageToDevice(connection.PrevHandle, Address(connection), connection.LockUID, (int)index, Convert.ToBase64String(image ?? new byte[0]), width, height);
            connection.HandleException(status);
        }

        private static string Address(UMXCLockingConnection connection)
        {
            // The connection's IPAddress and Port joined by a colon, the target form every file
            // call passes.
            return connection.IPAddress + ":" + connection.Port;
        }

        /// <summary>
        /// A bitmap from a whole BMP file ("BM...") or from bare 24-bit BGR rows, top row first.
        /// </summary>
        public Bitmap CreateBitmapFrom24bppBmpImage(int Width, int Height, byte[] baryArr24bppBmp)
        {
            // Three bytes per pixel are passed along with the format.
            return ClientBase.CreateBitmap(Width, Height, baryArr24bppBmp, System.Drawing.Imaging.PixelFormat.Format24bppRgb, 3);
        }

        /// <summary>
        /// A bitmap from a whole BMP file ("BM...") or from bare 8-bit grey rows, top row first.
        /// </summary>
        public Bitmap CreateBitmapFrom8bppBmpImage(int Width, int Height, byte[] baryArr8bppBmp)
        {
            // One byte per pixel.
            return ClientBase.CreateBitmap(Width, Height, baryArr8bppBmp, System.Drawing.Imaging.PixelFormat.Format8bppIndexed, 1);
        }


        #endregion

        #region Logs

        public Log GetLog(int logUID)
        {
            return new LogOperator(Connection).GetLog(logUID);
        }

        public List<Log> GetAllLogs()
        {
            return new LogOperator(Connection).GetAllLogs();
        }

        public List<Log> GetLogs()
        {
            // Same list as GetAllLogs.
            return GetAllLogs();
        }

        public List<Log> GetLogs(int fromID, int toID)
        {
            return new LogOperator(Connection).GetLogs(fromID, toID);
        }

        public List<Log> GetLogs(string fromDate)
        {
            // Only a start date: logs from that date on.
            return new LogOperator(Connection).GetLogsFromDate(fromDate);
        }

        public List<Log> GetLogs(String fromDate, String toDate)
        {
            return new LogOperator(Connection).GetLogsFromToDate(fromDate, toDate);
        }

        public List<Log> GetLogs(LogEventType type, String fromDate, String toDate)
        {
            // Same range as the call above, narrowed to one event type.
            return new LogOperator(Connection).GetLogsFromToDate(type, fromDate, toDate);
        }

        public Log GetLatestLog()
        {
            return new LogOperator(Connection).GetLatestLog();
        }

        public List<Log> GetLatestLogs(int number)
        {
            // number is passed through unchecked.
            return new LogOperator(Connection).GetLatestLogs(number);
        }

        public int GetLogCount()
        {
            return new LogOperator(Connection).GetCount();
        }

        public int GetLogCount(String fromDate, String toDate)
        {
            return new LogOperator(Connection).GetCount(fromDate, toDate);
        }

        public int GetLogCount(LogEventType type, String fromDate, String toDate)
        {
            // The count overloads mirror the GetLogs filters: all, by date range, by type and date
            // range.
            return new LogOperator(Connection).GetCount(type, fromDate, toDate);
        }

        public void DeleteLog(int logID)
        {
            new LogOperator(Connection).DeleteLog(logID);
        }

        public void DeleteLogById(int logID)
        {
            // DeleteLogById and DeleteLogsFromTo below are the same calls under other names.
            DeleteLog(logID);
        }

        public void DeleteLogs(int fromID, int toID)
        {
            // The two-argument DeleteLog deletes the range fromID to toID.
            new LogOperator(Connection).DeleteLog(fromID, toID);
        }

        public void DeleteLogsFromTo(int fromID, int toID)
        {
            DeleteLogs(fromID, toID);
        }

        public void DeleteAllLogs()
        {
            new LogOperator(Connection).DeleteAllLogs();
        }

        public void DeleteLogDB()
        {
            // DeleteLogDB deletes every log through DeleteAllLogs.
            DeleteAllLogs();
        }

        public void VacuumSerivceLog()
        {
            new LogOperator(Connection).VacuumServiceLog();
        }

        #endregion

        #region Firmware and database

        /// <summary>
        /// The library sends the file itself: onFwUploadStatus (percent), then onFwUploadCompleted
        /// ("Success"/"Fail") or onFwUploadError come through its callback.
        /// </summary>
        public void UploadFW(string filename, bool forceUpdate)
        {
            // The file is checked locally, so a missing file throws before any library call or
            // event.
            if (!File.Exists(filename))
                throw new FileNotFoundException("Firmware file not found.", filename);

            // Argument order differs from this method's: the force flag comes first.
            new ConfigOperator(Connection).UploadFW(forceUpdate, filename);
        }

        public Database GetDatabaseSize()
        {
            // The size comes back in a Database object, as does the whole database below.
            return new DatabaseOperator(Connection).GetSize();
        }

        public Database GetDatabase()
        {
            return new DatabaseOperator(Connection).GetDatabase();
        }

        /// <summary>
        /// The library sends the file itself: onDbUploadStatus (percent), then onDbUploadCompleted
        /// ("Success"/"Fail") or onDbUploadError come through its callback.
        /// </summary>
        public void UploadDB(string filename)
        {
            // Same local check as UploadFW, before the library takes the file.
            if (!File.Exists(filename))
                throw new FileNotFoundException("Database file not found.", filename);

            new DatabaseOperator(Connection).SetDatabase(filename);
        }

        #endregion

        #region USB, communication mode, server push

        /// <summary>
        /// The USB ports with a terminal attached; needs no connection.
        /// </summary>
        public string[] GetUSBDeviceList()
        {
            USB_DEVICE_LIST list = new USB_DEVICE_LIST();
            // A false return or no list gives an empty array.
            if (!UMXPrevLib.umxc_getUsbDeviceList(ref list) || list.usb_list == null)
                return new string[0];

            List<string> ports = new List<string>();
            // Bounded by both the reported count and the array, e.g. count 5 with 4 entries gives
            // 4 ports.
            for (int i = 0; i < list.count && i < list.usb_list.Length; i++)
            {
                ports.Add(list.usb_list[i].usb);
            }
            return ports.ToArray();
        }

        public bool IsUsbConnected()
        {
            UMXCLockingConnection connection = _lockingConnection;
            // False rather than an exception when not connected.
            return connection != null && new UsbOperator(connection.PrevHandle).IsConnected();
        }

        public bool ConnectUSBDevice(string port)
        {
            // Unlike IsUsbConnected, these throw LockStateException without a connection.
            return new UsbOperator(Connection.PrevHandle).Connect(port);
        }

        public bool ReconnectUsbDevice()
        {
            return new UsbOperator(Connection.PrevHandle).Reconnect();
        }

        public UMX_COMM_MODE GetCommMode()
        {
            return new DeviceInfoOperator(Connection).GetCommMode();
        }

        public void SetCommMode(UMX_COMM_MODE mode)
        {
            new DeviceInfoOperator(Connection).SetCommMode(mode);
        }

        /// <summary>
        /// Listens on port for the terminals' pushes (SetServerPushMode points them here); each
        /// comes through onPushCaptureData.
        /// </summary>
        public void StartPushServer(int port)
        {
            UMXCLockingConnection connection = Connection;
            // Needs a connection for its handle; the callback passed is the field kept alive for
            // the client's life.
            connection.HandleException(UMXPrevLib.umxc_startServerPush(connection.PrevHandle, port, _pushCallback));
        }

        #endregion

        #region Access schedule (not in the native library)

        public List<ScheduleTime> GetAccessScheduleTime(int id = -1, int idx = -1)
        {
            // Every access-schedule call below throws NotSupportedException without touching the
            // connection.
            throw NotInLibrary("Access schedules");
        }

        public void AddAccessScheduleTime(List<ScheduleTime> data)
        {
            throw NotInLibrary("Access schedules");
        }

        public void UpdateAccessScheduleTime(ScheduleTime data)
        {
            throw NotInLibrary("Access schedules");
        }

        public void DeleteAccessScheduleTime(int id, int idx = -1)
        {
            throw NotInLibrary("Access schedules");
        }

        public List<Schedule> GetAccessSchedule(int id = -1, int idx = -1)
        {
            throw NotInLibrary("Access schedules");
        }

        public void AddAccessSchedule(List<Schedule> data)
        {
            throw NotInLibrary("Access schedules");
        }

        public void UpdateAccessSchedule(Schedule data)
        {
            throw NotInLibrary("Access schedules");
        }

        public void DeleteAccessSchedule(int id, int idx = -1)
        {
            throw NotInLibrary("Access schedules");
        }

        public List<SpecialDay> GetAccessSpecialdays()
        {
            throw NotInLibrary("Access schedules");
        }

        public List<SpecialDay> GetAccessSpecialday(Schedule_Type type, string uuid, string date = "")
        {
            throw NotInLibrary("Access schedules");
        }

        public void AddAccessSpecialday(List<SpecialDay> data)
        {
            throw NotInLibrary("Access schedules");
        }

        public void UpdateAccessSpecialday(SpecialDay data)
        {
            throw NotInLibrary("Access schedules");
        }

        public void DeleteAccessSpecialday(Schedule_Type type, string uuid, string date = "")
        {
            throw NotInLibrary("Access schedules");
        }

        public void UpdateDeviceSchedule(int schedule)
        {
            throw NotInLibrary("Access schedules");
        }

        public void ClearAccessSchedule()
        {
            throw NotInLibrary("Access schedules");
        }

        public List<ScheduleTime> GetAccessScheduleTime_Demo(int idx)
        {
            throw NotInLibrary("Access schedules");
        }

        public void DeleteAccessScheduleTime_Demo(int idx)
        {
            throw NotInLibrary("Access schedules");
        }

        public void DeleteAccessSchedule_Demo(int id, int idx)
        {
            throw NotInLibrary("Access schedules");
        }

        #endregion

        #region In-process matcher (dispatcher library)

        /// <summary>
        /// Starts the in-process matcher; its asynchronous answers come through onMatchResult. The
        /// dispatcher's result code is returned (CMID_SUCCESS = 0), as for every matcher call.
        /// </summary>
        public int InitDispatcher(int numOfProc, int numOfUsers, IrisAlgoType type = IrisAlgoType.CMID_IRIS_DT, IrisImageFormat format = IrisImageFormat.CMID_IRIS_BMP_FORMAT)
        {
            lock (thisLock)
            {
                // Any earlier matcher is terminated first, so at most one handle is held.
                DestroyDispatcher();
                IntPtr handle = IntPtr.Zero;
                int ret = DispatcherLib.cmid_initialize((int)type, ref handle, numOfProc, numOfUsers, IntPtr.Zero, (int)format);
                // Success with a zero handle is still a failure, reported as
                // CMID_INVALID_HANDLE_ERR; _dispatcherHandle stays zero on every failure.
                if (ret != UMXResult.CMID_SUCCESS || handle == IntPtr.Zero)
                {
                    DispatcherLib.PrintErrorResult(ret);
                    return ret != UMXResult.CMID_SUCCESS ? ret : UMXResult.CMID_INVALID_HANDLE_ERR;
                }
                _dispatcherHandle = handle;
                // The handle is kept even when registering the callback fails, and that
                // registration's code is returned.
                return DispatcherLib.cmid_callbackRegistry(handle, _matchResultCallback);
            }
        }

        public int DestroyDispatcher()
        {
            lock (thisLock)
            {
                // With no matcher there is nothing to terminate and success is returned.
                if (_dispatcherHandle == IntPtr.Zero)
                    return UMXResult.CMID_SUCCESS;
                int ret = DispatcherLib.cmid_teminate(_dispatcherHandle);
                // Cleared whatever the library answered, so a later call never reuses the handle.
                _dispatcherHandle = IntPtr.Zero;
                return ret;
            }
        }

        public int CreateFeature(byte[] bytes, int imgHeight, int imgWidth, out byte[] featData, out int featSize)
        {
            return CreateFeature(false, bytes, imgHeight, imgWidth, out featData, out featSize);
        }

        public int CreateFeatureEncrypt(byte[] bytes, int imgHeight, int imgWidth, out byte[] featData, out int featSize)
        {
            return CreateFeature(true, bytes, imgHeight, imgWidth, out featData, out featSize);
        }

        private int CreateFeature(bool encrypt, byte[] bytes, int imgHeight, int imgWidth, out byte[] featData, out int featSize)
        {
            featData = null;
            featSize = 0;
            // Without a matcher nothing is sent and both out values stay empty.
            if (_dispatcherHandle == IntPtr.Zero)
                return UMXResult.CMID_INVALID_HANDLE_ERR;

            FEATURE_DATA feature = new FEATURE_DATA();
            RESULT_EVE_INFO eyeInfo = new RESULT_EVE_INFO();
            int ret;
            // A null image is passed as a zero pointer with length 0.
            using (Pinned image = new Pinned(bytes))
            {
                ret = encrypt
                    ? DispatcherLib.cmid_create_feature_encrypt(_dispatcherHandle, imgHeight, imgWidth, image.Length, image.Ptr, ref feature, out featSize, ref eyeInfo)
                    : DispatcherLib.cmid_create_feature(_dispatcherHandle, imgHeight, imgWidth, image.Length, image.Ptr, ref feature, out featSize, ref eyeInfo);
            }
            // Only a successful call fills featData; on failure it stays null while featSize keeps
            // what the library wrote.
            if (ret == UMXResult.CMID_SUCCESS && feature.value != null)
            {
                // The copy is clamped to the returned array, e.g. featSize 1200 with a 1024-byte
                // value gives 1024 bytes, and a negative size gives none.
                featData = new byte[Math.Max(0, Math.Min(featSize, feature.value.Length))];
                Buffer.BlockCopy(feature.value, 0, featData, 0, featData.Length);
            }
            return ret;
        }

        public int InsertFeature(string uuid, byte[] leftFeature, int leftFeatSize, byte[] rightFeature, int rightFeatSize)
        {
            if (_dispatcherHandle == IntPtr.Zero)
                return UMXResult.CMID_INVALID_HANDLE_ERR;
            // The uuid goes as zero-ended ANSI text with its length not counting the zero; the
            // feature sizes are passed as given, unchecked against the arrays.
            using (Pinned id = Pinned.Ansi(uuid))
            using (Pinned left = new Pinned(leftFeature))
            using (Pinned right = new Pinned(rightFeature))
            {
                return DispatcherLib.cmid_insert_feature(_dispatcherHandle, id.Ptr, id.Length, left.Ptr, leftFeatSize, right.Ptr, rightFeatSize, false, false);
            }
        }

        public int InsertFeatureEncrypted(string uuid, byte[] leftFeature, int leftFeatSize, byte[] rightFeature, int rightFeatSize, bool init)
        {
            if (_dispatcherHandle == IntPtr.Zero)
                return UMXResult.CMID_INVALID_HANDLE_ERR;
            using (Pinned id = Pinned.Ansi(uuid))
            using (Pinned left = new Pinned(leftFeature))
            using (Pinned right = new Pinned(rightFeature))
            {
                // Only this variant passes init through; the plain insert sends false.
                return DispatcherLib.cmid_insert_feature_encrypted(_dispatcherHandle, id.Ptr, id.Length, left.Ptr, leftFeatSize, right.Ptr, rightFeatSize, init, false);
            }
        }

        public int DeleteFeature(string uuid)
        {
            if (_dispatcherHandle == IntPtr.Zero)
                return UMXResult.CMID_INVALID_HANDLE_ERR;
            using (Pinned id = Pinned.Ansi(uuid))
            {
                // The uuid is sent the same way as for insertion.
                return DispatcherLib.cmid_delete_feature(_dispatcherHandle, id.Ptr, id.Length);
            }
        }

        public int DeleteAllFeature()
        {
            if (_dispatcherHandle == IntPtr.Zero)
                return UMXResult.CMID_INVALID_HANDLE_ERR;
            return DispatcherLib.cmid_delete_all_feature(_dispatcherHandle);
        }

        public int SetScore(string score)
        {
            if (_dispatcherHandle == IntPtr.Zero)
                return UMXResult.CMID_INVALID_HANDLE_ERR;
            using (Pinned far = Pinned.Ansi(score))
            {
                // The score goes to the library as zero-ended text.
                return DispatcherLib.cmid_set_far_score(_dispatcherHandle, far.Ptr);
            }
        }

        public int Identify(byte[] feature, int featSize, string farscore, IrisWhichType irisType, out string uuid, out float score, string smkey, int timeout = 1000)
        {
            return Identify(false, feature, featSize, farscore, irisType, out uuid, out score, smkey, timeout);
        }

        public int IdentifyEncrypted(byte[] feature, int featSize, string farscore, IrisWhichType irisType, out string uuid, out float score, string smkey, int timeout = 1000)
        {
            return Identify(true, feature, featSize, farscore, irisType, out uuid, out score, smkey, timeout);
        }

        private int Identify(bool encrypted, byte[] feature, int featSize, string farscore, IrisWhichType irisType, out string uuid, out float score, string smkey, int timeout)
        {
            uuid = null;
            score = 0;
            if (_dispatcherHandle == IntPtr.Zero)
                return UMXResult.CMID_INVALID_HANDLE_ERR;

            UUID_DATA found = new UUID_DATA();
            int ret;
            using (Pinned feat = new Pinned(feature))
            using (Pinned far = Pinned.Ansi(farscore))
            using (Pinned key = Pinned.Ansi(smkey))
            {
                ret = encrypted
                    ? DispatcherLib.cmid_request_identify_match_encrypted(_dispatcherHandle, (int)irisType, feat.Ptr, featSize, far.Ptr, timeout, ref found, out score, key.Ptr, key.Length)
                    : DispatcherLib.cmid_request_identify_match(_dispatcherHandle, (int)irisType, feat.Ptr, featSize, far.Ptr, timeout, ref found, out score, key.Ptr, key.Length);
            }
            // uuid is read from the returned struct only on success; otherwise it stays null,
            // while score holds what the library wrote.
            if (ret == UMXResult.CMID_SUCCESS)
                uuid = UMXUtil.GetString(found.value);
            return ret;
        }

        /// <summary>
        /// Both eyes at once; the answer comes later through onMatchResult with seqNo and echoText.
        /// </summary>
        public int Identify_Async(long seqNo, byte[] leftFeature, int leftFeatSize, byte[] rightFeature, int rightFeatSize, string echoText, string smkey)
        {
            // Returns the request's code at once; the matches arrive later in ReceivedMatchResult.
            return IdentifyAsync(false, seqNo, leftFeature, leftFeatSize, rightFeature, rightFeatSize, echoText, smkey);
        }

        public int IdentifyEncrypted_Async(int seqNo, byte[] leftFeature, int leftFeatSize, byte[] rightFeature, int rightFeatSize, string echoText, string smkey)
        {
            // The int sequence number widens to the long the shared method takes.
            return IdentifyAsync(true, seqNo, leftFeature, leftFeatSize, rightFeature, rightFeatSize, echoText, smkey);
        }

        private int IdentifyAsync(bool encrypted, long seqNo, byte[] leftFeature, int leftFeatSize, byte[] rightFeature, int rightFeatSize, string echoText, string smkey)
        {
            if (_dispatcherHandle == IntPtr.Zero)
                return UMXResult.CMID_INVALID_HANDLE_ERR;
            using (Pinned left = new Pinned(leftFeature))
            using (Pinned right = new Pinned(rightFeature))
            using (Pinned echo = Pinned.Ansi(echoText))
            using (Pinned key = Pinned.Ansi(smkey))
            {
                // Both eyes, the echo text and the key are pinned only for the call itself.
                return encrypted
                    ? DispatcherLib.cmid_request_simultaneous_match_encrypted(_dispatcherHandle, seqNo, left.Ptr, leftFeatSize, right.Ptr, rightFeatSize, echo.Ptr, echo.Length, key.Ptr, key.Length)
                    : DispatcherLib.cmid_request_simultaneous_match(_dispatcherHandle, seqNo, left.Ptr, leftFeatSize, right.Ptr, rightFeatSize, echo.Ptr, echo.Length, key.Ptr, key.Length);
            }
        }

        public int Verify(byte[] src_feature, int src_feature_size, byte[] dst_feature, int dst_feature_size, string far_score, out float ret_score, string smkey)
        {
            return Verify(false, src_feature, src_feature_size, dst_feature, dst_feature_size, far_score, out ret_score, smkey);
        }

        public int VerifyEncrypted(byte[] src_feature, int src_feature_size, byte[] dst_feature, int dst_feature_size, string far_score, out float ret_score, string smkey)
        {
            return Verify(true, src_feature, src_feature_size, dst_feature, dst_feature_size, far_score, out ret_score, smkey);
        }

        private int Verify(bool encrypted, byte[] src_feature, int src_feature_size, byte[] dst_feature, int dst_feature_size, string far_score, out float ret_score, string smkey)
        {
            ret_score = 0;
            if (_dispatcherHandle == IntPtr.Zero)
                return UMXResult.CMID_INVALID_HANDLE_ERR;
            using (Pinned src = new Pinned(src_feature))
            using (Pinned dst = new Pinned(dst_feature))
            using (Pinned far = Pinned.Ansi(far_score))
            using (Pinned key = Pinned.Ansi(smkey))
            {
                // The score comes back through ret_score, which is 0 when no matcher is running.
                return encrypted
                    ? DispatcherLib.cmid_request_verify_match_encrypted(_dispatcherHandle, src.Ptr, src_feature_size, dst.Ptr, dst_feature_size, far.Ptr, out ret_score, key.Ptr, key.Length)
                    : DispatcherLib.cmid_request_verify_match(_dispatcherHandle, src.Ptr, src_feature_size, dst.Ptr, dst_feature_size, far.Ptr, out ret_score, key.Ptr, key.Length);
            }
        }

        public int DebugLevel(int level)
        {
            if (_dispatcherHandle == IntPtr.Zero)
                return UMXResult.CMID_INVALID_HANDLE_ERR;
            // Sent only to a running matcher.
            return DispatcherLib.cmid_debug_level(_dispatcherHandle, level);
        }

        /// <summary>
        /// A managed buffer held in place for the length of a native call; Ansi adds the closing
        /// zero the library reads text up to (Length leaves it out).
        /// </summary>
        private sealed class Pinned : IDisposable
        {
            /// <summary>
            /// Left default when the data is null, so Dispose has nothing to free.
            /// </summary>
            private GCHandle _handle;
            public IntPtr Ptr = IntPtr.Zero;
            public int Length;

            public Pinned(byte[] data)
            {
                // Null data leaves Ptr zero and Length 0, which native calls receive as no buffer.
                if (data == null)
                    return;
                _handle = GCHandle.Alloc(data, GCHandleType.Pinned);
                Ptr = _handle.AddrOfPinnedObject();
                Length = data.Length;
            }

            public static Pinned Ansi(string text)
            {
                if (text == null)
                    return new Pinned(null);
                // Encoded with Encoding.Default; e.g. "abc" becomes 4 bytes with Length 3.
                Pinned pinned = new Pinned(System.Text.Encoding.Default.GetBytes(text + "\0"));
                pinned.Length--;
                return pinned;
            }

            public void Dispose()
            {
                // Freeing only an allocated handle keeps Dispose harmless for null data.
                if (_handle.IsAllocated)
                    _handle.Free();
            }
        }

        #endregion

        #region Discovery

        /// <summary>
        /// Asks the library to search (the whole network, or band); each terminal that answers
        /// comes through onDiscoveryResult.
        /// </summary>
        public void StartSearchDevice(string band = "")
        {
            lock (thisLock)
            {
                // The discovery handle is created once and reused by later searches until
                // StopSearchDevice.
                if (_discoveryHandle == IntPtr.Zero)
                {
                    int status = UMXPrevLib.umxc_initializeDiscovery(ref _discoveryHandle, _discoveryCallback);
                    if (status != UMXResult.UMXC_RET_SUCCESS)
                    {
                        // Reset so the next call tries to create the handle again.
                        _discoveryHandle = IntPtr.Zero;
                        throw new InvalidOperationException("The native library could not start the discovery (" + status + ").");
                    }
                }
                // A null band is sent as empty text, the whole-network search.
                UMXPrevLib.umxc_searchDevice(_discoveryHandle, band ?? "");
            }
        }

        public void StopSearchDevice()
        {
            lock (thisLock)
            {
                // Stopping twice is harmless: the handle is zero after the first stop.
                if (_discoveryHandle != IntPtr.Zero)
                {
                    UMXPrevLib.umxc_stopDiscoveryCmd(_discoveryHandle);
                    // Cleared so the next StartSearchDevice creates a new handle.
                    _discoveryHandle = IntPtr.Zero;
                }
            }
        }

        #endregion
    }
}
