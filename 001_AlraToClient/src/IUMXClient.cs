using System.Collections.Generic;
using AlraTo.Client.Entities;
using AlraTo.Client.Events;

namespace AlraTo.Client
{
    /// <summary>
    /// Without a StructLayout attribute, a C# struct still defaults to sequential layout with ANSI
    /// strings, so it marshals field by field in declaration order.
    /// </summary>
    internal struct LOCK_DATA
    {
        /// <summary>
        /// The name suggests this holds the struct's own size in bytes. The code here does not set
        /// it.
        /// </summary>
        public int cbSize;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 256)]
        public byte[] lockUid;
        /// <summary>
        /// U1 marshals this bool as a single byte. Without it, the default is a 4-byte Win32 BOOL,
        /// which would move every later field by three bytes.
        /// </summary>
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
        public bool locked;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 256)]
        public string loginID;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 256)]
        public string loginPwd;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 256)]
        public string loginNewPwd;
    }

    internal struct PROGRESS_DATA
    {
        public int value;
    }

    internal struct RESULT_EVE_INFO
    {
        public int iris_center_x;
        public int iris_center_y;
        public int iris_diameter;
        public int pupil_center_x;
        public int pupil_center_y;
        public int pupil_diameter;
        public int percent_occlusion;
    }

    public enum UMX_COMM_MODE
    {
        /// <summary>
        /// NETWORK is 0, so it is the value of an uninitialised UMX_COMM_MODE.
        /// </summary>
        UMXC_MODE_NETWORK,
        UMXC_MODE_USB
    }

    public delegate void MatchDataEventHandler(MatchDataEventArgs matchDataEventArgs);
    public delegate void PreviewImageEventHandler(PreviewImageEventArgs previewImageEventArgs);
    public delegate void MatchLogEventHandler(MatchLogEventArgs matchLogEventArgs);
    public delegate void MatchResultEventHandler(MatchResult matchData);
    public delegate void PushCaptureDataEventHandler(PushCaptureDataEventArgs captureDataEventArgs);

    public enum UMX_Distance
    {
        /// <summary>
        /// Several names share one value: GREEN and GREEN_MAX are both 450, BLUE_4 and BLUE_MIN are
        /// both 500, and RED and GREEN_MIN are both 350. ToString on a shared value may return
        /// either name, so compare numeric values rather than names.
        /// </summary>
        CAMERA_ENROLL_GREEN=450,
        CAMERA_ENROLL_GREEN_MAX=450,
        CAMERA_ENROLL_GREEN_2=420,
        CAMERA_ENROLL_GREEN_3=380,
        CAMERA_ENROLL_GREEN_MIN=350,
        CAMERA_ENROLL_BLUE=650,
        CAMERA_ENROLL_BLUE_MAX=650,
        CAMERA_ENROLL_BLUE_2=600,
        CAMERA_ENROLL_BLUE_3=550,
        CAMERA_ENROLL_BLUE_4=500,
        CAMERA_ENROLL_BLUE_MIN=500,
        /// <summary>
        /// RED has the same value, 350, as GREEN_MIN above. A switch statement cannot list both as
        /// separate case labels.
        /// </summary>
        CAMERA_ENROLL_RED=350,
        /// <summary>
        /// This is 0, so it is also the value of a default or uninitialised UMX_Distance.
        /// </summary>
        CAMERA_ENROLL_NONE=0
    }

    public enum UMXC_OPERATION_MODE
    {
        /// <summary>
        /// The values follow declaration order: Recog=0, Enrol=1, Slave=2. Reordering the members
        /// changes the values.
        /// </summary>
        Recog,
        Enrol,
        Slave
    }

    public enum IrisAlgoType
    {
        /// <summary>
        /// DT is 0 and is the default passed to InitDispatcher. Reordering the members would change
        /// which algorithm the default selects.
        /// </summary>
        CMID_IRIS_DT,
        CMID_IRIS_NT
    }

    public enum IrisImageFormat
    {
        /// <summary>
        /// Numbering starts at 1, so default(IrisImageFormat), which is 0, matches no named member.
        /// </summary>
        CMID_IRIS_BMP_FORMAT = 1,
        CMID_IRIS_RAW_FORMAT = 2,
    }

    public enum IrisWhichType
    {
        /// <summary>
        /// LEFT is 1, so RIGHT is implicitly 2, and 0 matches no named side.
        /// </summary>
        CMID_IRIS_LEFT = 1,
        CMID_IRIS_RIGHT
    }

    [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, CharSet = System.Runtime.InteropServices.CharSet.Ansi)]
    internal struct SUBJECT_DATA
    {
        /// <summary>
        /// Field order, types and SizeConst values set the byte offset of everything after them.
        /// Insert, reorder or resize fields only together with the native layout.
        /// </summary>
        public int recordVersion;
        public int wiegandFacility;
        public int wiegandSite;
        public int wiegandCode;
        /// <summary>
        /// accessAllowed is one byte because of U1, and reserved adds seven more, so the two
        /// together fill 8 bytes. With those sizes kept, userUUID starts right after them and the
        /// layout stays in step with the device record.
        /// </summary>
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
        public bool accessAllowed;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 7)]
        public byte[] reserved;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 33)]
        public string userUUID;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 41)]
        public string firstName;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 41)]
        public string lastName;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 256)]
        public string matchUntil;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 256)]
        public string wiegandCustom;
        /// <summary>
        /// The 4097-byte template buffers are larger than the 2048-byte features in
        /// SERVER_PUSH_FET_TYPE, so features and stored templates are not the same size.
        /// </summary>
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 4097)]
        public byte[] leftTemplate;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 4097)]
        public byte[] rightTemplate;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 101)]
        public string leftImagePath;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 101)]
        public string rightImagePath;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 41)]
        public string insertTime;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 41)]
        public string updateTime;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 33)]
        public string seqUID;
        /// <summary>
        /// page and pageSize come after the record data, so the same struct carries both a subject
        /// and its paging request.
        /// </summary>
        public int page;
        public int pageSize;
    }

    [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)]
    internal struct LOG_DATA
    {
        public int id;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 41)]
        public string eventType;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 41)]
        public string timestamp;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 33)]
        public string userUUID;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 256)]
        public string info;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 256)]
        public string additionalData;
        /// <summary>
        /// This field alone reserves 204801 bytes in the unmanaged copy of every record. LOG_DATAS
        /// and LOG_DATA_COLLECTION each embed 50 records, so one batch is over 10 MB before any
        /// other field is counted.
        /// </summary>
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 204801)]
        public string imageData;
        /// <summary>
        /// fromId and toId are trailing request fields. They sit after the large imageData buffer,
        /// so their offset depends on every buffer size above them.
        /// </summary>
        public int fromId;
        public int toId;
        public int page;
        public int pageSize;

    }

    [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)]
    internal struct LOG_DATAS
    {
        /// <summary>
        /// SizeConst sets exactly 50 records per transfer. A managed array with fewer elements
        /// cannot be marshaled into this struct.
        /// </summary>
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 50)]
        public LOG_DATA[] bio_datas;
    }

    public enum UMXC_EVENT_MSG
    {
        /// <summary>
        /// The method values 1 to 6 share their numbers with the request kinds UMXC_HTTPREQ_VERSION
        /// through UMXC_HTTPREQ_CONFIG_RELAY. An integer alone cannot tell which group it belongs
        /// to, and ToString on 1 to 6 may return a name from either group.
        /// </summary>
        UMXC_HTTPMETHOD_GET=1,
        UMXC_HTTPMETHOD_GET_PAGE=2,
        UMXC_HTTPMETHOD_GET_PAGESIZE=3,
        UMXC_HTTPMETHOD_POST=4,
        UMXC_HTTPMETHOD_PUT=5,
        UMXC_HTTPMETHOD_DELETE=6,
        /// <summary>
        /// Numbering restarts at 1 here, so these request kinds overlap the method values above.
        /// They cannot share one switch statement.
        /// </summary>
        UMXC_HTTPREQ_VERSION=1,
        UMXC_HTTPREQ_LOCK=2,
        UMXC_HTTPREQ_CONFIG=3,
        UMXC_HTTPREQ_CONFIG_CURDOORSTATUS_DATA=4,
        UMXC_HTTPREQ_CONFIG_DOORSTATUS_DATA=5,
        UMXC_HTTPREQ_CONFIG_RELAY=6,
        UMXC_HTTPREQ_CAMERA=7,
        UMXC_HTTPREQ_CAMERA_CONTROL_START=8,
        UMXC_HTTPREQ_CAMERA_CONTROL_STOP=9,
        UMXC_HTTPREQ_CAMERA_CONTROL_SETDEVICETIME=10,
        UMXC_HTTPREQ_CAMERA_CONTROL_MATCH=11,
        UMXC_HTTPREQ_BIOMETRIC_DATA=12,
        UMXC_HTTPREQ_BIOMETRIC_DATA_SAVE_BMP_8=13,
        UMXC_HTTPREQ_BIOMETRIC_DATA_SAVE_BMP_24=14,
        UMXC_HTTPREQ_BIOMETRIC_DATA_LOAD_FILE=15,
        UMXC_HTTPREQ_BIOMETRIC_DATA_SAVE_FILE=16,
        UMXC_HTTPREQ_PREVIEW=17,
        UMXC_HTTPREQ_PREVIEW_RAW=18,
        UMXC_HTTPREQ_MATCH_DATA=19,
        UMXC_HTTPREQ_FACES=20,
        UMXC_HTTPREQ_FACES_BY_UUID=21,
        UMXC_HTTPREQ_FACE=22,
        UMXC_HTTPREQ_FACE_BY_UUID_AND_SUBID=23,
        UMXC_HTTPREQ_SUBJECTS=24,
        UMXC_HTTPREQ_SUBJECTS_USER_LIST=25,
        UMXC_HTTPREQ_SUBJECT=26,
        /// <summary>
        /// The HTTPREG spelling on this member and the others like it is part of the public name.
        /// Renaming it breaks callers that use it.
        /// </summary>
        UMXC_HTTPREG_SUBJECT_VACUUM=27,
        UMXC_HTTPREG_SUBJECT_IS_EXIST_IRIS_TEMPLATE=28,
        UMXC_HTTPREQ_LOG=29,
        UMXC_HTTPREG_LOG_VACUUM=30,
        UMXC_HTTPREQ_LOGS=31,
        UMXC_HTTPREQ_LATEST_LOGS=32,
        UMXC_HTTPREQ_FROMTO_LOGS=33,
        UMXC_HTTPREQ_USERINFOS=34,
        UMXC_HTTPREQ_USERINFO=35,
        UMXC_HTTPREQ_UPDATE_START=36,
        UMXC_HTTPREQ_UPDATE_PROGRESS=37,
        UMXC_HTTPREQ_UPDATE_DONE=38,
        UMXC_HTTPREQ_MANUAL_CONTROL=39,
        UMXC_HTTPREQ_SCREENSAVER_LOGO=40,
        UMXC_HTTPREQ_PC_ENROLL_LOGO=41,
        UMXC_HTTPREQ_SUBJECTS_RECORD_VERSION=42,
        UMXC_HTTPREQ_BIOMETRIC_DATA_VER1=43,
        UMXC_HTTPREQ_HEART_BEAT=44,
        UMXC_HTTPREQ_CONTROL_CARD_START=45,
        UMXC_HTTPREQ_CONTROL_CARD_STOP=46,
        UMXC_HTTPREQ_CONTROL_CARD_DATA=47,
        UMXC_HTTPREQ_CONTROL_APB_CLEARALL=48,
        UMXC_HTTPREQ_CONTROL_APB_CLEAR=49,
        UMXC_HTTPREQ_USER=50,
        /// <summary>
        /// From this point the values are set explicitly. New members must continue after 65 and
        /// not reuse any existing number.
        /// </summary>
        UMXC_HTTPREQ_BIOMETRIC_DATA_VER2 = 51,
        UMXC_HTTPREQ_FROMCOUNT_LOGS = 52,
        UMXC_HTTPREQ_CARDS = 53,
        UMXC_HTTPREQ_DATABASE = 54,
        UMXC_HTTPREQ_CONTROL_MANUAL_OPERATION = 55,
        UMXC_HTTPREQ_CAMERA_CONTROL_REBOOT = 56,
        UMXC_HTTPREQ_COUNT_LOGS = 57,
        UMXC_HTTPREQ_FROMDATE_LOGS = 58,
        UMXC_HTTPREQ_USER_AUTH_PERIOD = 59,
        UMXC_HTTPREQ_DB_DOWNLOAD_SIZE = 60,
        UMXC_HTTPREQ_DB_DOWNLOAD = 61,
        UMXC_HTTPREQ_DB_DOWNLOAD_PARTIAL = 62,
        UMXC_HTTPREQ_DB_UPLOAD_START = 63,
        UMXC_HTTPREQ_DB_UPLOAD_PROGRESS = 64,
        UMXC_HTTPREQ_DB_UPLOAD_DONE = 65
    }

    [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, CharSet = System.Runtime.InteropServices.CharSet.Ansi)]
    internal struct VERSION_CONVERTER
    {
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 10)]
        public string version;
    }

    [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, CharSet = System.Runtime.InteropServices.CharSet.Ansi)]
    internal struct SERVER_PUSH_COMMON
    {
        /// <summary>
        /// serialNo and mac are raw bytes, not strings, so they carry no terminator.
        /// </summary>
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 16)]
        public byte[] serialNo;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 32)]
        public byte[] mac;
        public int operationMode;
        public int identifyKind;
    }

    [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, CharSet = System.Runtime.InteropServices.CharSet.Ansi)]
    internal struct SERVER_PUSH_IMG_TYPE
    {
        /// <summary>
        /// IntPtr is 4 bytes in a 32-bit process and 8 in a 64-bit one. The offsets of all the int
        /// fields below depend on the process bitness, which must match the native side.
        /// </summary>
        public System.IntPtr leftImgData;
        public System.IntPtr rightImgData;
        public System.IntPtr capturedFaceImgData;
        public int leftImgHeight;
        public int leftImgWidth;
        public int rightImgHeight;
        public int rightImgWidth;
        public int leftIrisCenterX;
        public int rightIrisCenterX;
        public int leftIrisCenterY;
        public int rightIrisCenterY;
        public int leftIrisRadius;
        public int rightIrisRadius;
        public int leftPupilRadius;
        public int rightPupilRadius;
        public int irisCapturedFaceImgHeight;
        public int irisCapturedFaceImgWidth;
        public int irisCapturedFaceImgSize;
    }

    [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, CharSet = System.Runtime.InteropServices.CharSet.Ansi)]
    internal struct SERVER_PUSH_FET_TYPE
    {
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 2048)]
        public byte[] leftFeature;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 2048)]
        public byte[] rightFeature;
        /// <summary>
        /// This pointer changes size with process bitness, unlike the fixed byte arrays before it.
        /// The offset of remark and of the counts below therefore differs between 32-bit and 64-bit
        /// builds.
        /// </summary>
        public System.IntPtr capturedFaceImgData;
        public int irisCapturedFaceImgHeight;
        public int irisCapturedFaceImgWidth;
        public int irisCapturedFaceImgSize;
        /// <summary>
        /// remark pads the struct out to a fixed size expected by the native side. Its contents are
        /// not interpreted in this file.
        /// </summary>
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 4212)]
        public byte[] remark;
    }

    [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)]
    internal struct MATCH_DATA
    {
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 65)]
        public string encounterId;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 33)]
        public string timestamp;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 17)]
        public string serialNumber;
        /// <summary>
        /// Every ByValArray here has a fixed length, and the array handed to the marshaler must
        /// have at least SizeConst elements or marshaling throws. The odd sizes (500001, 4097,
        /// 8193) make each buffer a round size plus one extra byte.
        /// </summary>
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 500001)]
        public byte[] leftEye;
        /// <summary>
        /// Sequential layout aligns each double to its natural boundary. Padding therefore follows
        /// the odd-sized byte array above, and the native struct must pad the same way.
        /// </summary>
        public double leftEyeUsableIrisArea;
        public double leftEyeQualityScore;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
        public bool leftEyeQualityOk;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 4097)]
        public byte[] leftEyeEnrollIrisTemplate;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 500001)]
        public byte[] rightEye;
        public double rightEyeUsableIrisArea;
        public double rightEyeQualityScore;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
        public bool rightEyeQualityOk;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 4097)]
        public byte[] rightEyeEnrollIrisTemplate;
        /// <summary>
        /// The three OffFace buffers of 5000001 bytes, the two OnFace buffers of 2000001, the two
        /// eye buffers of 500001 and the smaller fields add up to roughly 20 MB per MATCH_DATA. Any
        /// struct that embeds it grows by that much per element.
        /// </summary>
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 5000001)]
        public byte[] irisOffFace;
        public int irisOffFaceEyeWidth;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 8193)]
        public byte[] irisOffFaceFeature;
        /// <summary>
        /// In C#, long is always 8 bytes on every platform. The native side must agree on that
        /// width, or every field after this one is read at the wrong offset.
        /// </summary>
        public long irisOffFaceFeatureSize;
        public float irisOffFaceFrontalScore;
        public int irisOffFaceLEDState;
        public int irisOffFaceLeftEyeX;
        public int irisOffFaceRightEyeX;
        public float irisOffFaceRoll;
        public float irisOffFaceScore;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 5000001)]
        public byte[] farOffFace;
        public int farOffFaceEyeWidth;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 8193)]
        public byte[] farOffFaceFeature;
        public long farOffFaceFeatureSize;
        public float farOffFaceFrontalScore;
        public int farOffFaceLEDState;
        public int farOffFaceLeftEyeX;
        public int farOffFaceRightEyeX;
        public float farOffFaceRoll;
        public float farOffFaceScore;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 2000001)]
        public byte[] farOnFace;
        public int farOnFaceEyeWidth;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 8193)]
        public byte[] farOnFaceFeature;
        public long farOnFaceFeatureSize;
        public float farOnFaceFrontalScore;
        public int farOnFaceLEDState;
        public int farOnFaceLeftEyeX;
        public int farOnFaceRightEyeX;
        public float farOnFaceRoll;
        public float farOnFaceScore;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 5000001)]
        public byte[] nearOffFace;
        public int nearOffFaceEyeWidth;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 8193)]
        public byte[] nearOffFaceFeature;
        public long nearOffFaceFeatureSize;
        public float nearOffFaceFrontalScore;
        public int nearOffFaceLEDState;
        public int nearOffFaceLeftEyeX;
        public int nearOffFaceRightEyeX;
        public float nearOffFaceRoll;
        public float nearOffFaceScore;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 2000001)]
        public byte[] nearOnFace;
        public int nearOnFaceEyeWidth;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 8193)]
        public byte[] nearOnFaceFeature;
        public long nearOnFaceFeatureSize;
        public float nearOnFaceFrontalScore;
        public int nearOnFaceLEDState;
        public int nearOnFaceLeftEyeX;
        public int nearOnFaceRightEyeX;
        public float nearOnFaceRoll;
        public float nearOnFaceScore;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 33)]
        public string uuid;
        public int logId;
    }

    [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)]
    internal struct LOG_DATA_COLLECTION
    {
        /// <summary>
        /// count says how many of the 50 slots are filled, and HasMore says whether another page
        /// follows. Slots beyond count carry no records.
        /// </summary>
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 50)]
        public LOG_DATA[] logs;
        public int count;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
        public bool HasMore;
        public int statusCode;
    }

    [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)]
    internal struct LOG_DATA_INFO
    {
        public int count;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
        public bool HasMore;
        public int statusCode;
    }

    [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, CharSet = System.Runtime.InteropServices.CharSet.Ansi)]
    internal struct PREVIEW_DATA
    {
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 500001)]
        public byte[] LeftEye;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 500001)]
        public byte[] RightEye;
        /// <summary>
        /// 491521 bytes is 640 × 768 + 1, so FaceImage is sized differently from the eye buffers.
        /// </summary>
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 491521)]
        public byte[] FaceImage;
        public int AvgDistance;
        public int LeftBoundary;
        public int RightBoundary;
        public int LeftIrisCenterX;
        public int RightIrisCenterX;
        public int LeftIrisCenterY;
        public int RightIrisCenterY;
        public int LeftEyeCenterX;
        public int RightEyeCenterX;
        public int LeftEyeCenterY;
        public int RightEyeCenterY;
        public int LeftIrisRadius;
        public int RightIrisRadius;
        public int LeftDistance;
        public int RightDistance;
        public int Message;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
        public bool SwitchFlag;
        /// <summary>
        /// This pointer and FaceRawSize come after the fixed image buffers, so the struct's total
        /// size changes with process bitness.
        /// </summary>
        public System.IntPtr FaceRaw;
        public int FaceRawSize;
    }

    [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)]
    internal struct MANUAL_OPERATION_DATA
    {
        public int operationStatus;
    }

    [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)]
    internal struct UNION_MSG
    {
        /// <summary>
        /// This block is 8384 bytes of opaque storage, and the name tmplate is kept as spelled.
        /// </summary>
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 8384)]
        public byte[] tmplate;
    }

    [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, CharSet = System.Runtime.InteropServices.CharSet.Ansi)]
    internal struct USB_PORT
    {
        /// <summary>
        /// SizeConst 5 holds four ANSI characters plus the terminator.
        /// </summary>
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 5)]
        public string usb;
    }

    [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, CharSet = System.Runtime.InteropServices.CharSet.Ansi)]
    internal struct USB_DEVICE_LIST
    {
        /// <summary>
        /// Only the first count entries of the ten-entry list are filled.
        /// </summary>
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 10)]
        public USB_PORT[] usb_list;
        public int count;
    }

    [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, CharSet = System.Runtime.InteropServices.CharSet.Ansi)]
    internal struct USER_DATA
    {
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 33)]
        public string userUUID;
        public SUBJECT_DATA subjectData;
        /// <summary>
        /// facesData and cardInfoData always reserve five slots each. faceCount and cardCount give
        /// how many are valid, from 0 to 5.
        /// </summary>
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 5)]
        public FACE_DATA[] facesData;
        public USER_INFO_DATA userInfoData;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 5)]
        public CARD_INFO_DATA[] cardInfoData;
        public int faceCount;
        public int cardCount;
    }

    [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, CharSet = System.Runtime.InteropServices.CharSet.Ansi)]
    internal struct UUID_DATA
    {
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 256)]
        public byte[] value;
    }

    // User auth period management
    [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, CharSet = System.Runtime.InteropServices.CharSet.Ansi)]
    internal struct USER_AUTH_PERIOD_DATA
    {
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 33)]
        public string userUUID;
        /// <summary>
        /// startDT and endDT hold at most 14 characters each because SizeConst includes the
        /// terminator.
        /// </summary>
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 15)]
        public string startDT;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 15)]
        public string endDT;
        public int used;
        public int scIdx;
    }

    // User management
    [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, CharSet = System.Runtime.InteropServices.CharSet.Ansi)]
    internal struct USER_SIMPLE_DATA
    {
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 33)]
        public string _userUUID;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 41)]
        public string _userName;
        public int _page;
        public int _pageSize;
    }

    [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, CharSet = System.Runtime.InteropServices.CharSet.Ansi)]
    internal struct USER_INFO_DATA
    {
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 33)]
        public string _userUUID;
        /// <summary>
        /// _card holds up to 125 characters and _pin up to 32.
        /// </summary>
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 126)]
        public string _card;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 33)]
        public string _pin;
        public int _admin;
        public int _groupIndex;
        public int _byPassCard;
        public int _indivisual;
        public int _threeOutStatus;
        public int _threeOutAccessAllowed;
        public int _jobCode;
        public int _timeScheduleCode;
        public int _apbStatus;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 256)]
        public string _message;
        public int _page;
        public int _pageSize;
    }

    [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)]
    internal struct USER_INFO_DATA_INFO
    {
        public int Count;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
        public bool HasMore;
    }

    // Subject management
    [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, CharSet = System.Runtime.InteropServices.CharSet.Ansi)]
    internal struct SUBJECT_DATA_COLLECTION
    {
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 50)]
        public SUBJECT_DATA[] subjects;
        public int count;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
        public bool HasMore;
    }

    [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)]
    internal struct SUBJECT_DATA_INFO
    {
        public int count;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
        public bool HasMore;
    }

    // Matching data management
    [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, CharSet = System.Runtime.InteropServices.CharSet.Ansi)]
    internal struct MATCH_DATA_COLLECTION
    {
        /// <summary>
        /// Five embedded MATCH_DATA records make this struct about 100 MB when marshaled. Raising
        /// SizeConst multiplies that cost directly.
        /// </summary>
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 5)]
        public MATCH_DATA[] match_datas;
        public int count;
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
        public bool HasMore;
        public int statusCode;
    }

    // Database management
    [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, CharSet = System.Runtime.InteropServices.CharSet.Ansi)]
    internal struct USER_DATA_COLLECTION
    {
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 50)]
        public USER_SIMPLE_DATA[] users;
        public int count;
    }

    [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, CharSet = System.Runtime.InteropServices.CharSet.Ansi)]
    internal struct USER_DATA_INFO
    {
        public int count;
        /// <summary>
        /// No MarshalAs is applied here, so this bool uses the default 4-byte BOOL marshaling. That
        /// differs from the single-byte U1 flags in the other *_INFO structs.
        /// </summary>
        public bool hasMore;
    }

    public interface IUMXClient : IClient
    {
        UMX_COMM_MODE GetCommMode();
        void SetCommMode(UMX_COMM_MODE mode);
        /// <summary>
        /// A call with only the first three arguments binds to this overload. Its defaults enable
        /// match and door monitoring, leave heartbeat off, and use a timeout of -1.
        /// </summary>
        bool Connect(string ipAddress, string serialNumber, bool checkSNEnabled,
            bool matchMonitor = true, bool doorMonitor = true, bool heartBeat = false,
            int timeout = -1, bool usbMode = false, bool ssl = false, string id = "", string pwd = "");
        /// <summary>
        /// This overload has no default for heartBeatInterval, while the StealConnect overload
        /// below defaults it to 1000.
        /// </summary>
        bool Connect(string ipAddress, string serialNumber, bool checkSNEnabled,
                        bool matchMonitor, int matchMonitorInterval,
                        bool doorMonitor, int doorMonitorInterval,
                        bool heartBeat, int heartBeatInterval,
                        int timeout = -1, bool usbMode = false, bool ssl = false, string id = "", string pwd = "");
        /// <summary>
        /// The parameters are the same as Connect. Changing a default in one overload without the
        /// other makes the two behave differently.
        /// </summary>
        bool StealConnect(string ipAddress, string serialNumber, bool checkSNEnabled,
            bool matchMonitor = true, bool doorMonitor = true, bool heartBeat = false,
            int timeout = -1, bool usbMode = false, bool ssl = false, string id = "", string pwd = "");
        bool StealConnect(string ipAddress, string serialNumber, bool checkSNEnabled,
            bool matchMonitor, int matchMonitorInterval,
            bool doorMonitor, int doorMonitorInterval,
            bool heartBeat, int heartBeatInterval = 1000,
            int timeout = -1, bool usbMode = false, bool ssl = false, string id = "", string pwd = "");

        #region Camera methods
        /// <summary>
        /// Start Iris Capture (Camera mode)
        /// </summary>
        void StartCapture(bool faceMode = false, bool glassesMode = false, bool bothEyeMode = false,
                           bool eitherEyeMode = false, bool faceFullResolution = false, bool recogMode = false, int timeout = -1);

        void RequestManualOperation(Enums.DeviceOperationStatus operation);
        Enums.DeviceOperationStatus GetManualOperationStatus();
        void RequestManualRecStart(bool recStart);

        #endregion
        #region Server Push methods

        /// <summary>
        /// Start Push Server service, receives push data from camera
        /// </summary>
        /// <param name="port">Server Listen port</param>
        void StartPushServer(int port);

        void SetServerPushMode(bool used, string server_ip, int port);

        void SendAuthResult(string uuid, string name, bool result);

        #endregion
        #region In-Process-Matcher methods

        /// <summary>
        /// This returns an int status code rather than throwing. Check the return value of each
        /// matcher call.
        /// </summary>
        int InitDispatcher(int numOfProc, int numOfUsers, IrisAlgoType type = IrisAlgoType.CMID_IRIS_DT, IrisImageFormat format = IrisImageFormat.CMID_IRIS_BMP_FORMAT);
        int CreateFeature(byte[] bytes, int imgHeight, int imgWidth, out byte[] featData, out int featSize);
        int CreateFeatureEncrypt(byte[] bytes, int imgHeight, int imgWidth, out byte[] featData, out int featSize);
        int InsertFeature(string uuid, byte[] leftFeature, int leftFeatSize, byte[] rightFeature, int rightFeatSize);
        int InsertFeatureEncrypted(string uuid, byte[] leftFeature, int leftFeatSize, byte[] rightFeature, int rightFeatSize, bool init);
        int SetScore(string score);
        /// <summary>
        /// The default timeout is 1000, and farscore is passed as a string, not as a number.
        /// </summary>
        int Identify(byte[] feature, int featSize, string farscore, IrisWhichType irisType, out string uuid, out float score, string smkey, int timeout = 1000);
        int IdentifyEncrypted(byte[] feature, int featSize, string farscore, IrisWhichType irisType, out string uuid, out float score, string smkey, int timeout = 1000);
        /// <summary>
        /// seqNo is a long here but an int in IdentifyEncrypted_Async, so sequence numbers above
        /// int.MaxValue fit only this overload.
        /// </summary>
        int Identify_Async(long seqNo, byte[] leftFeature, int leftFeatSize, byte[] rightFeature, int rightFeatSize, string echoText, string smkey);
        int IdentifyEncrypted_Async(int seqNo, byte[] leftFeature, int leftFeatSize, byte[] rightFeature, int rightFeatSize, string echoText, string smkey);
        int Verify(byte[] src_feature, int src_feature_size, byte[] dst_feature, int dst_feature_size,
                                        string far_score, out float ret_score, string smkey);
        int VerifyEncrypted(byte[] src_feature, int src_feature_size, byte[] dst_feature, int dst_feature_size,
                                        string far_score, out float ret_score, string smkey);
        int DeleteAllFeature();
        int DeleteFeature(string uuid);
        int DestroyDispatcher();
        int DebugLevel(int level);

        #endregion
        #region Database management

        void DeleteLogDB();
        void DeleteLogById(int logID);
        void DeleteLogsFromTo(int fromID, int toID);
        void DeleteUserInfoByUUID(string uuid);
        List<Face> GetFaces();
        List<Log> GetLogs();
        List<Subject> GetSubjects();
        List<UserSimple> GetUserList();

        #endregion
    }
}
