/*
 * Declares the managed entry points into a native device library so the rest of the client can
 * call its functions as static methods. Nearly every import takes an opaque handle, which
 * umxc_createUMXCPrev writes through a ref parameter and umxc_destroyUMXCPrev takes at the end;
 * most device calls also take an ipaddr string and a lock_uid string. Results come back as an int
 * return plus structs or caller-allocated arrays, filled through ref or [Out] parameters. Events
 * reach managed code through the three delegate types declared at the bottom. The marshaller does
 * not keep those delegates alive, so the caller must hold a reference for as long as native code
 * can call them.
 */
using System;
using System.Runtime.InteropServices;

namespace AlraTo.Client
{
    /// <summary>
    /// Has no instance state, only static imports, string constants and delegate types. The runtime
    /// loads the native library on the first call to any import, so a missing library only shows up
    /// then, as DllNotFoundException.
    /// </summary>
    class UMXPrevLib
    {
        /// <summary>
        /// Must stay a compile-time constant because every DllImport attribute below names it, and
        /// changing it retargets all imports at once.
        /// </summary>
        internal const string _strlib = "umxPrevLib64.dll";

        /// <summary>
        /// These are plain strings, while umxc_setMode takes a UMX_COMM_MODE enum and umxc_getMode
        /// yields an int, so these values are not passed to either call directly.
        /// </summary>
        internal const string UMXC_USE_MODE = "Slave";
        internal const string UMXC_ENROL_MODE = "Enrol";
        internal const string UMXC_RECOG_MODE = "Recog";

        /// <summary>
        /// The native side writes the new handle into the ref argument. Every later handle-taking
        /// call gets that same value until umxc_destroyUMXCPrev.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_createUMXCPrev(ref IntPtr handle);

        /// <summary>
        /// The handle goes in by value, so the caller's variable still holds the old pointer
        /// afterwards and has to be dropped or reset by the caller.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_destroyUMXCPrev(IntPtr handle);

        /// <summary>
        /// Reports the mode as a raw int, while umxc_setMode takes the enum, so callers cast
        /// between the two.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getMode(IntPtr handle, out int mode);

        /// <summary>
        /// The enum is marshalled as its underlying integer, so its numeric values have to match
        /// what the native side expects.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_setMode(IntPtr handle, UMX_COMM_MODE mode);

        /// <summary>
        /// The three bools are marshalled by default as 4-byte Win32 BOOL values. The delegate must
        /// stay referenced by the caller after registration, or the collector can free it while
        /// native code still calls it.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_callbackRegistry(IntPtr handle, UMXC_Callback_Func callbackFunc, bool flipImageVertical, bool useRawData, bool base64);

        /// <summary>
        /// Strings use the default Ansi character set, which is UTF-8 on non-Windows runtimes.
        /// LOCK_DATA is filled through ref and copied back to the caller after the call.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_lock(IntPtr handle, string ipaddr, string id, string pwd, ref LOCK_DATA data);

        /// <summary>
        /// Has exactly the same parameters and output struct as umxc_lock, so a caller can switch
        /// between the two without changing arguments.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_forceLock(IntPtr handle, string ipaddr, string id, string pwd, ref LOCK_DATA data);

        /// <summary>
        /// Takes only the address and lock_uid, with no id or password, unlike the two lock calls
        /// above.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_unLock(IntPtr handle, string ipaddr, string lock_uid);

        /// <summary>
        /// LOCK_DATA goes in by value here, so nothing the native side changes in it reaches the
        /// caller.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_changeLockPwd(IntPtr handle, string ipaddr, string lock_uid, LOCK_DATA data);

        /// <summary>
        /// Takes a device address, unlike umxc_getUMXPrevVersion further down, which takes no
        /// handle and fills the same VERSION_CONVERTER type.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getVersion(IntPtr handle, string ipaddr, string lock_uid, ref VERSION_CONVERTER data);

        /// <summary>
        /// Shares the on/interval shape with the match, door-status and preview monitors below. All
        /// of them are set per handle, not per device address.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_autoHeartBeat(IntPtr handle, bool on, int interval);

        /// <summary>
        /// A single call for one device, given by ipaddr and lock_uid, as opposed to the
        /// handle-wide automatic variant above.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_heartBeat(IntPtr handle, string ipaddr, string lock_uid);

        /// <summary>
        /// Same on/interval pair as umxc_autoHeartBeat; the interval unit is not fixed by these
        /// declarations.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_autoMatchMonitor(IntPtr handle, bool on, int interval);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_autoDoorStatusMonitor(IntPtr handle, bool on, int interval);

        /// <summary>
        /// Takes only the handle and a flag, so it applies to the handle as a whole rather than to
        /// one device.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_setSSL(IntPtr handle, bool on);

        /// <summary>
        /// Unlike umxc_setTCPPreviewMode further down, this takes an interval as well as the flag.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_setPreviewMode(IntPtr handle, bool on, int interval);

        /// <summary>
        /// The result is a single int written through ref, not a struct.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getSubjectRecordVersion(IntPtr handle, string ipaddr, string lock_uid, ref int data);

        /// <summary>
        /// Fills CUR_DOOR_STATUS_DATA, a different struct from the DOOR_STATUS_DATA filled by
        /// umxc_getDoorStatus below, so the two results are not interchangeable.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_curDoorStatus(IntPtr handle, string ipaddr, string lock_uid, ref CUR_DOOR_STATUS_DATA retData);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getDoorStatus(IntPtr handle, string ipaddr, string lock_uid, ref DOOR_STATUS_DATA retData);

        /// <summary>
        /// Passes force as a 4-byte BOOL and duration as a plain int.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_setRelay(IntPtr handle, string ipaddr, string lock_uid, bool force, int duration);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getCameraConfig(IntPtr handle, string ipaddr, string lock_uid, ref CAMERA_CONFIGURATION data);

        /// <summary>
        /// The request goes in by value and the reply comes back through a separate ref of the same
        /// struct type, so the caller's input copy is left unchanged.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_setCameraConfig(IntPtr handle, string ipaddr, string lock_uid, CAMERA_CONFIGURATION data, ref CAMERA_CONFIGURATION retData);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_setDeviceTime(IntPtr handle, string ipaddr, string lock_uid, string time);

        /// <summary>
        /// The request and reply use different struct types, unlike the camera-config pair above.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_startCamera(IntPtr handle, string ipaddr, string lock_uid, CAMERA_CONTROL_DATA data, ref CAMERA_CONTROL_RESPONSE_DATA retData);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_stopCamera(IntPtr handle, string ipaddr, string lock_uid);

        /// <summary>
        /// Returns a CAMERA_CONTROL_DATA, the same type umxc_startCamera takes as its request.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_matchTemplate(IntPtr handle, string ipaddr, string lock_uid, SUBJECT_DATA setData, ref CAMERA_CONTROL_DATA retData);


        /// <summary>
        /// umxc_startCard, umxc_stopCard and umxc_getCardData all take the same address and
        /// lock_uid; only umxc_getCardData returns a struct.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_startCard(IntPtr handle, string ipaddr, string lock_uid);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_stopCard(IntPtr handle, string ipaddr, string lock_uid);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getCardData(IntPtr handle, string ipaddr, string lock_uid, ref CARD_DATA retData);

        /// <summary>
        /// Clears every entry, whereas umxc_clearAPBStatus below narrows the clear to one uuid.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_clearAPBStatusAll(IntPtr handle, string ipaddr, string lock_uid);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_clearAPBStatus(IntPtr handle, string ipaddr, string lock_uid, string uuid);

        /// <summary>
        /// The operation is set as a bare int but read back as MANUAL_OPERATION_DATA, so the set
        /// and get calls do not take the same type.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_setManualOperation(IntPtr handle, string ipaddr, string lock_uid, int operation);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getManualOperation(IntPtr handle, string ipaddr, string lock_uid, ref MANUAL_OPERATION_DATA operationStatus);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_setControl(IntPtr handle, string ipaddr, string lock_uid, CONTROL_DATA data);

        /// <summary>
        /// The image travels as a marshalled string along with separate width and height ints; the
        /// 24-bit variant below has the same signature.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_saveBMP8ImageToDevice(IntPtr handle, string ipaddr, string lock_uid, int index, string image, int w, int h);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_saveBMP24ImageToDevice(IntPtr handle, string ipaddr, string lock_uid, int index, string image, int w, int h);

        /// <summary>
        /// Takes the subject by value and reports matches through DUPLICATE_UUID_DATA.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_isExistIrisTemplate(IntPtr handle, string ipaddr, string lock_uid, SUBJECT_DATA data, ref DUPLICATE_UUID_DATA retData);

        /// <summary>
        /// The caller allocates retData. The marshaller passes only a pointer and copies the
        /// entries back because of [Out], so the array length is never sent to native code.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getLog(IntPtr handle, string ipaddr, string lock_uid, int id, [Out, MarshalAs(UnmanagedType.LPArray)] LOG_DATA[] retData);

        /// <summary>
        /// Here retData comes before retInfo. In umxc_getLogsFromToDate and
        /// umxc_getLogsFromToDateForType the order is reversed, so copying arguments between these
        /// calls must keep each signature's order.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getLogsFromTo(IntPtr handle, string ipaddr, string lock_uid, int page, int fromId, int toId, [Out, MarshalAs(UnmanagedType.LPArray)] LOG_DATA[] retData, ref LOG_DATA_INFO retInfo);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getLatestLog(IntPtr handle, string ipaddr, string lock_uid, [Out, MarshalAs(UnmanagedType.LPArray)] LOG_DATA[] retData);

        /// <summary>
        /// The requested count goes in num, separately from the array. The array's own length is
        /// not sent to native code.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getLatestLogs(IntPtr handle, string ipaddr, string lock_uid, int num, [Out, MarshalAs(UnmanagedType.LPArray)] LOG_DATA[] retData, ref LOG_DATA_INFO retInfo);

        /// <summary>
        /// Returns one page inside a LOG_DATA_COLLECTION struct through ref, not in a caller array.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getLogs(IntPtr handle, string ipaddr, string lock_uid, int page, ref LOG_DATA_COLLECTION retData);

        /// <summary>
        /// retData is a buffer of 50 LOG_DATA (over 10 MB): Mono marshals an array of them on the
        /// thread's stack, which overflows, so the caller passes its own buffer.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getLogsPageSection(IntPtr handle, string ipaddr, string lock_uid, int page, IntPtr retData, ref LOG_DATA_INFO retInfo);

        /// <summary>
        /// umxc_deleteLogByID, umxc_deleteLogsFromTo and umxc_deleteLogs remove one id, an id
        /// range, or all logs, each for one device.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_deleteLogByID(IntPtr handle, string ipaddr, string lock_uid, int id);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_deleteLogsFromTo(IntPtr handle, string ipaddr, string lock_uid, int from, int to);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_deleteLogs(IntPtr handle, string ipaddr, string lock_uid);

        /// <summary>
        /// Takes no arguments beyond the address and lock_uid, as does the log variant below.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_setVacuumService(IntPtr handle, string ipaddr, string lock_uid);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_setVacuumServiceLog(IntPtr handle, string ipaddr, string lock_uid);

        /// <summary>
        /// The four count calls all report through LOG_DATA_INFO and differ only in the filters
        /// they add: none, a date range, a type plus a range, or a single date.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getLogCount(IntPtr handle, string ipaddr, string lock_uid, ref LOG_DATA_INFO retInfo);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getLogCountFromToDate(IntPtr handle, string ipaddr, string lock_uid, string from_date, string to_date, ref LOG_DATA_INFO retInfo);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getLogCountFromToDateForType(IntPtr handle, string ipaddr, string lock_uid, string type, string from_date, string to_date, ref LOG_DATA_INFO retInfo);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getLogCountFromDate(IntPtr handle, string ipaddr, string lock_uid, string date, ref LOG_DATA_INFO retInfo);

        /// <summary>
        /// Takes retData before retInfo, while the two date-range calls below take retInfo first.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getLogsFromDate(IntPtr handle, string ipaddr, string lock_uid, string date, [Out, MarshalAs(UnmanagedType.LPArray)] LOG_DATA[] retData, ref LOG_DATA_INFO retInfo);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getLogsFromToDate(IntPtr handle, string ipaddr, string lock_uid, string from_date, string to_date, ref LOG_DATA_INFO retInfo, [Out, MarshalAs(UnmanagedType.LPArray)] LOG_DATA[] retData);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getLogsFromToDateForType(IntPtr handle, string ipaddr, string lock_uid, string type, string from_date, string to_date, ref LOG_DATA_INFO retInfo, [Out, MarshalAs(UnmanagedType.LPArray)] LOG_DATA[] retData);



        /// <summary>
        /// Fetches one subject by uuid. The next three calls return all subjects, one page by
        /// number, or one page into a caller array.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getSubject(IntPtr handle, string ipaddr, string lock_uid, string uuid, ref SUBJECT_DATA retData);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getSubjects(IntPtr handle, string ipaddr, string lock_uid, ref SUBJECT_DATA_COLLECTION retData);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getSubjectList(IntPtr handle, string ipaddr, string lock_uid, int page, ref SUBJECT_DATA_COLLECTION retData);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getSubjectsPageSection(IntPtr handle, string ipaddr, string lock_uid, int page, [Out, MarshalAs(UnmanagedType.LPArray)] SUBJECT_DATA[] retData, ref SUBJECT_DATA_INFO retInfo);

        /// <summary>
        /// umxc_updateSubject and umxc_addSubject pass SUBJECT_DATA by value, so nothing comes back
        /// except the int result.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_updateSubject(IntPtr handle, string ipaddr, string lock_uid, SUBJECT_DATA data);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_addSubject(IntPtr handle, string ipaddr, string lock_uid, SUBJECT_DATA data);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_deleteSubject(IntPtr handle, string ipaddr, string lock_uid, string uuid);

        /// <summary>
        /// umxc_getFacesByUUID narrows to one uuid, while umxc_getFaces returns every face in the
        /// same collection type.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getFacesByUUID(IntPtr handle, string ipaddr, string lock_uid, string uuid, ref FACE_DATA_COLLECTION retData);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getFaces(IntPtr handle, string ipaddr, string lock_uid, ref FACE_DATA_COLLECTION retData);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_addFace(IntPtr handle, string ipaddr, string lock_uid, FACE_DATA data);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_updateFace(IntPtr handle, string ipaddr, string lock_uid, FACE_DATA data);

        /// <summary>
        /// A face is addressed by the uuid plus an int subId, so deleting one does not use the uuid
        /// alone.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_deleteFace(IntPtr handle, string ipaddr, string lock_uid, string uuid, int subId);



        /// <summary>
        /// page and pageSize come after the ref collection, unlike the other page calls, where page
        /// comes before the output.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getUserList(IntPtr handle, string ipaddr, string lock_uid, string uuid, ref USER_DATA_COLLECTION retData, int page, int pageSize);

        /// <summary>
        /// Fills USER_SIMPLE_DATA entries rather than USER_DATA or USER_INFO_DATA.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getUsersPageSection(IntPtr handle, string ipaddr, string lock_uid, int page, [Out, MarshalAs(UnmanagedType.LPArray)] USER_SIMPLE_DATA[] retData, ref USER_DATA_INFO retInfo);


        /// <summary>
        /// Takes USER_DATA, while umxc_addUserInfo below takes the separate USER_INFO_DATA type.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_addUser(IntPtr handle, string ipaddr, string lock_uid, USER_DATA setData);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_addUserInfo(IntPtr handle, string ipaddr, string lock_uid, USER_INFO_DATA data);

        /// <summary>
        /// A user's info can be looked up by uuid or, with the next call, by a card string; both
        /// fill USER_INFO_DATA.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getUserInfoByUUID(IntPtr handle, string ipaddr, string lock_uid, string uuid, ref USER_INFO_DATA retData);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getUserInfoByCard(IntPtr handle, string ipaddr, string lock_uid, string card, ref USER_INFO_DATA retData);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getUserInfosPageSection(IntPtr handle, string ipaddr, string lock_uid, int page, [Out, MarshalAs(UnmanagedType.LPArray)] USER_INFO_DATA[] retData, ref USER_INFO_DATA_INFO retInfo);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_updateUserInfo(IntPtr handle, string ipaddr, string lock_uid, USER_INFO_DATA setData);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_deleteUserInfo(IntPtr handle, string ipaddr, string lock_uid, string uuid);


        /// <summary>
        /// Read by uuid. The set and update calls that follow both take the full struct by value,
        /// and delete takes the uuid.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getUserAuthPeriod(IntPtr handle, string ipaddr, string lock_uid, string uuid, ref USER_AUTH_PERIOD_DATA retInfo);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_setUserAuthPeriod(IntPtr handle, string ipaddr, string lock_uid, USER_AUTH_PERIOD_DATA setData);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_updateUserAuthPeriod(IntPtr handle, string ipaddr, string lock_uid, USER_AUTH_PERIOD_DATA setData);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_deleteUserAuthPeriod(IntPtr handle, string ipaddr, string lock_uid, string uuid);


        /// <summary>
        /// Takes only an on flag, with no interval.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_setTCPPreviewMode(IntPtr handle, bool on);

        /// <summary>
        /// The firmware data goes in by value and force is marshalled as a 4-byte BOOL.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_uploadFW(IntPtr handle, string ipaddr, string lock_uid, bool force, FIRMWARE_UPLOAD_DATA data);

        /// <summary>
        /// A ref string makes the marshaller pass a pointer to a character pointer and build a new
        /// managed string from what is there after the call. Note that uuid comes before the file
        /// here.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_downloadFile(IntPtr handle, string ipaddr, string lock_uid, int index, string uuid, ref string retFile);

        /// <summary>
        /// Here the file string comes before uuid, the reverse of umxc_downloadFile, so the two
        /// cannot share an argument list.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_uploadFile(IntPtr handle, string ipaddr, string lock_uid, int index, string file, string uuid);

        /// <summary>
        /// The delegate is kept by native code for pushes on the given port, so the caller must
        /// keep a reference to it alive.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_startServerPush(IntPtr handle, int port, UMXC_PushServer_Callback_Func callbackFunc);

        /// <summary>
        /// Has no out parameter, so the int result is all it reports.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getConfigInt(IntPtr handle, string strTitle);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_setConfigInt(IntPtr handle, string strTitle, int value);

        /// <summary>
        /// Returns the text through the STRING_DATA struct, not a string parameter.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getConfigString(IntPtr handle, string strTitle, ref STRING_DATA retValue);


        /// <summary>
        /// The request struct goes in by value and the answer comes back through a separate ref of
        /// the same type.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getConfig(IntPtr handle, string ipaddr, string lock_uid, CONFIG_DATA reqdata, ref CONFIG_DATA retData);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_setConfig(IntPtr handle, string ipaddr, string lock_uid, CONFIG_DATA data);

        /// <summary>
        /// Needs no handle and returns nothing, so it can be called before umxc_createUMXCPrev.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern void umxc_getUMXPrevVersion(ref VERSION_CONVERTER version);

        /// <summary>
        /// The bool return is marshalled by default as a 4-byte Win32 BOOL, as are the two USB
        /// connect calls below.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern bool umxc_isUsbConnected(IntPtr handle);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern bool umxc_connectUsbDevice(IntPtr handle, string device);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern bool umxc_reconnectUsbDevice(IntPtr handle);


        /// <summary>
        /// Needs no handle, so devices can be listed before a handle exists.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern bool umxc_getUsbDeviceList(ref USB_DEVICE_LIST list);

        /// <summary>
        /// Takes a raw pointer and returns nothing, so the caller gets no status from it.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern void umxc_free(IntPtr data);

        /// <summary>
        /// Returns the usual int result.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_reboot(IntPtr handle, string ipaddr, string lock_uid);

        /// <summary>
        /// Writes a handle through ref, like umxc_createUMXCPrev, and registers the discovery
        /// delegate in the same call, so that delegate must stay referenced.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_initializeDiscovery(ref IntPtr handle, UMXC_Discovery_Callback_Func callbackFunc);

        /// <summary>
        /// Takes a single address string, with no lock_uid.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_searchDevice(IntPtr handle, string address);

        /// <summary>
        /// Takes only the handle.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_stopDiscoveryCmd(IntPtr handle);

        /// <summary>
        /// umxc_getDatabaseSize and umxc_getDatabase fill DATABASE_DATA through ref;
        /// umxc_getDatabase also takes an index.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getDatabaseSize(IntPtr handle, string ipaddr, string lock_uid, ref DATABASE_DATA retData);

        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_getDatabase(IntPtr handle, string ipaddr, string lock_uid, int index, ref DATABASE_DATA retData);

        /// <summary>
        /// The struct goes in by value, so no data comes back through it.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal static extern int umxc_setDatabase(IntPtr handle, string ipaddr, string lock_uid, DATABASE_DATA setData);

        /// <summary>
        /// Native code must call these delegates with cdecl, while the imports above use stdcall;
        /// on 64-bit Windows both conventions are the same. The message arrives by value.
        /// </summary>
        [UnmanagedFunctionPointer(CallingConvention.Cdecl)]
        public delegate void UMXC_Callback_Func(EVENT_MSG data);

        /// <summary>
        /// Used by umxc_startServerPush; the UNION_MSG arrives by value.
        /// </summary>
        [UnmanagedFunctionPointer(CallingConvention.Cdecl)]
        public delegate void UMXC_PushServer_Callback_Func(UNION_MSG data);


        /// <summary>
        /// Used by umxc_initializeDiscovery; the DISCOVERY_MSG arrives by value.
        /// </summary>
        [UnmanagedFunctionPointer(CallingConvention.Cdecl)]
        public delegate void UMXC_Discovery_Callback_Func(DISCOVERY_MSG data);
    }
}
