/*
 * Size and count limits grouped by area, held as compile-time constants with no behaviour. Several
 * limits exist twice under different names, and the twins do not always share a value.
 */
namespace AlraTo.Client
{
    public class UMXSize
    {

        #region Common Size Definitions

        /// <summary>
        /// UMXC_CAMERA_MODE_MAX_SIZE is 5, the length of both "Enrol" and "Recog", the Mode strings
        /// that CameraConfiguration tests for.
        /// </summary>
        public const int UMXC_IP_ADDRESS_MAX_SIZE = 23;
        public const int UMXC_CONNECTION_UID_MAX_SIZE = 255;
        public const int UMXC_ENCOUNTER_ID_MAX_SIZE = 64;
        public const int UMXC_TIME_STAMP_MAX_SIZE = 32;
        public const int UMXC_SERIAL_NUMBER_MAX_SIZE = 16;
        /// <summary>
        /// UMXC_EYE_MAX_SIZE (1000000) is twice UMXC_MAX_SIZE_EYE (500000) below, so the two eye
        /// limits are not interchangeable.
        /// </summary>
        public const int UMXC_EYE_MAX_SIZE = 1000000;
        public const int UMXC_EYE_ENROL_TEMPLATE_MAX_SIZE = 4096;
        public const int UMXC_USER_UUID_MAX_SIZE = 255;
        /// <summary>
        /// UMXC_FACE_OFF_MAX_SIZE equals UMXC_MAX_SIZE_FACE_OFF (5000000), and
        /// UMXC_FACE_ON_MAX_SIZE equals UMXC_MAX_SIZE_FACE_ON (2000000). UMXC_FACE_FEATURE_MAX_SIZE
        /// is 4096 against 8192 for UMXC_MAX_SIZE_FACE_FEATURE, and changing one name never changes
        /// its twin.
        /// </summary>
        public const int UMXC_FACE_OFF_MAX_SIZE = 5000000;
        public const int UMXC_FACE_FEATURE_MAX_SIZE = 4096;
        public const int UMXC_FACE_ON_MAX_SIZE = 2000000;
        public const int UMXC_ERROR_MESSAGE_MAX_SIZE = 255;
        public const int UMXC_CAMERA_MODE_MAX_SIZE = 5;
        public const int UMXC_STATUS_MAX_SIZE = 255;

        #endregion

        #region Configuration Definition

        public const int UMXC_MAX_SIZE_CONFIG_STRING = 255;
        public const int UMXC_MAX_SIZE_CONFIG_TITLE = 255;
        public const int UMXC_MAX_SIZE_CONFIG_TYPE = 255;

        #endregion

        #region Server Log Definition

        /// <summary>
        /// Some log limits have twins above with other values. UMXC_MAX_SIZE_TIME_STAMP is 40
        /// against 32 for UMXC_TIME_STAMP_MAX_SIZE, and UMXC_MAX_SIZE_UUID is 32 against 255 for
        /// UMXC_USER_UUID_MAX_SIZE.
        /// </summary>
        public const int UMXC_MAX_SIZE_TIME_STAMP = 40;
        public const int UMXC_MAX_SIZE_STATUS = 255;
        public const int UMXC_MAX_SIZE_LOG_COUNT = 50;
        public const int UMXC_MAX_SIZE_LOG_TYPE = 40;
        public const int UMXC_MAX_SIZE_UUID = 32;
        public const int UMXC_MAX_SIZE_LOG_INFO = 255;
        public const int UMXC_MAX_SIZE_LOG_IMG = 204800;

        #endregion

        #region User Management Definitions

        public const int UMXC_MAX_SIZE_NAME = 40;
        public const int UMXC_MAX_SIZE_WIEGANDCUSTOM = 255;
        public const int UMXC_MAX_SIZE_PATH = 100;
        public const int UMXC_MAX_SIZE_SUBJECT_DATA_COUNT = 50;
        public const int UMXC_MAX_SIZE_FACE_DATA_COUNT = 5;
        public const int UMXC_MAX_SIZE_BIOMETRIC_DATA_COUNT = 5;
        public const int UMXC_MAX_SIZE_MATCH_DATA_COUNT = 5;
        public const int UMXC_MAX_SIZE_CARD_INFO_DATA_COUNT = 5;
        public const int UMXC_MAX_SIZE_CARD = 125;
        public const int UMXC_MAX_SIZE_PIN = 32;
        public const int UMXC_MAX_SIZE_EYE = 500000;
        public const int UMXC_MAX_SIZE_RAW_IMG = 500000;
        public const int UMXC_MAX_SIZE_FACE_IMG = 491520;
        public const int UMXC_MAX_SIZE_FACE_OFF = 5000000;
        public const int UMXC_MAX_SIZE_FACE_ON = 2000000;
        public const int UMXC_MAX_SIZE_FACE_FEATURE = 8192;
        public const int UMXC_MAX_SIZE_EYE_IMG = 40960;
        public const int UMXC_MAX_SIZE_REMARK = 255;
        public const int UMXC_MAX_DATABASE = 10000000;

        #endregion

        #region Network Communication Definitions

        public const int UMXC_MACADDRESS_MAX = 32;

        #endregion

        #region Feature Buffer Definitions

        public const int UMXC_IRIS_FEATURE_MAX = 2048;
        /// <summary>
        /// UMXC_IMG_TYPE_BUFFER_MAX and UMXC_UNION_MAX share the value 103.
        /// </summary>
        public const int UMXC_IMG_TYPE_BUFFER_MAX = 103;
        public const int UMXC_FET_TYPE_BUFFER_MAX = 4152;
        public const int UMXC_UNION_MAX = 103;
        public const int UMXC_SERVER_PUSH_FET_TYPE_REMARK = 4212;

        #endregion

        #region Smart Lock Related Definitions 

        public const int UMXC_MAX_SIZE_SMKEY = 127;
        public const int UMXC_MAX_DATETIME = 14;
        public const int UMXC_MAX_LOCK_ID = 255;
        public const int UMXC_MAX_LOCK_PWD = 255;

        #endregion
    }
}
