/*
 * Integer result codes grouped into separate numeric ranges, plus a lookup that turns dispatcher
 * and iris algorithm codes into short English messages. Success is 1 in the UMXC_ families but 0
 * in the CMID family. A code must therefore be read against the family of the call that returned
 * it.
 */
namespace AlraTo.Client
{
    public class UMXResult
    {

        #region Return Value Definitions

        /// <summary>
        /// Plain success and failure flags: 1 means success and 0 means failure, the reverse of
        /// CMID_SUCCESS below.
        /// </summary>
        public const int UMXC_RET_SUCCESS = 1;
        public const int UMXC_RET_FAIL = 0;

        #endregion

        #region HTTP Resposne Code Definitions

        /// <summary>
        /// Standard HTTP status values, except UMXC_HTTP_RESP_NG. It is 0, which lies outside the
        /// HTTP range of 100 to 599, so it cannot clash with a real status.
        /// </summary>
        public const int UMXC_HTTP_RESP_OK = 200;
        public const int UMXC_HTTP_RESP_CREATED = 201;
        public const int UMXC_HTTP_RESP_NO_CONTENT = 204;
        public const int UMXC_HTTP_RESP_NG = 0;
        public const int UMXC_HTTP_BAD_REQUEST = 400;
        public const int UMXC_HTTP_NOT_FOUND = 404;
        public const int UMXC_HTTP_CONFLICT = 409;
        public const int UMXC_HTTP_NOT_IMPLEMENTED = 501;

        #endregion

        #region General Definitions

        /// <summary>
        /// Device-level codes: UMXC_SUCCESS is 1 and every error is negative, from -1 to -25, so a
        /// result below zero means failure.
        /// </summary>
        public const int UMXC_SUCCESS = 1;
        public const int UMXC_ERROR_WAIT_TIMEOUT = (-1);
        public const int UMXC_ERROR_READ_EVENT_CANCELLED = (-2);
        public const int UMXC_ERROR_INVALID_HANDLE = (-3);
        public const int UMXC_ERROR_INVALID_MODEL = (-4);
        public const int UMXC_ERROR_FAIL_TO_SEND_COMMAND = (-5);
        public const int UMXC_ERROR_INVALID_BUFFER = (-6);
        public const int UMXC_ERROR_CALL_GET_BUFFER_SIZE_FIRST = (-7);
        public const int UMXC_ERROR_BUFFER_SIZE_TOO_SMALL = (-8);
        public const int UMXC_ERROR_CANNOT_FIND_DEVICE = (-9);
        public const int UMXC_ERROR_DEVICE_OPENED = (-10);
        public const int UMXC_ERROR_DEVICE_CLOSED = (-11);
        public const int UMXC_ERROR_DEVICE_STARTED = (-12);
        public const int UMXC_ERROR_DEVICE_STOPPED = (-13);
        public const int UMXC_ERROR_DEVICE_UPSIDE_DOWN = (-14);
        public const int UMXC_ERROR_IN_ARGUMENTS = (-15);
        public const int UMXC_ERROR_FAIL_TO_OPEN_IMAGER_DEVICE = (-16);
        public const int UMXC_ERROR_EEPROM_READ_TIMEOUT = (-17);
        public const int UMXC_ERROR_FAIL_TO_OPEN_MOTOR_DEVICE = (-18);
        public const int UMXC_ERROR_EEPROM_VERSION_INVALID = (-19);
        public const int UMXC_ERROR_CANNOT_FIND_HAARCASCADE_FILES = (-20);
        public const int UMXC_ERROR_CANNOT_ALLOC_MEMORY = (-21);
        public const int UMXC_ERROR_INVALID_MODE = (-22);
        public const int UMXC_ERROR_UDEV_FAILED = (-23);
        public const int UMXC_ERROR_BEGINTHREAD_FAILED = (-24);
        public const int UMXC_ERROR_FIRMWARE_VERSION_INVALID = (-25);

        #endregion

        #region AlFace Dispatcher Related Definitions

        /// <summary>
        /// Dispatcher codes: 0 for success and -1000 to -1014 for errors. This range does not
        /// overlap the device or iris codes.
        /// </summary>
        public const int CMID_SUCCESS = 0;
        public const int CMID_ALGO_TYPE_ERR = -1000;
        public const int CMID_THREADS_COUNT_ERR = -1001;
        public const int CMID_INVALID_HANDLE_ERR = -1002;
        public const int CMID_SET_FEATURE_DATA_ERR = -1003;
        public const int CMID_SET_FEATURE_SIZE_ERR = -1004;
        public const int CMID_SET_FEATURE_UUID_ERR = -1005;
        public const int CMID_SET_CALLBACK_ERR = -1006;
        public const int CMID_SET_BUFFER_ERR = -1007;
        public const int CMID_USER_NOT_EXIST_ERR = -1008;
        public const int CMID_LICENSE_ERR = -1009;
        public const int CMID_SET_BUFFER_DATA_ERR = -1010;
        public const int CMID_SET_WHICHEYE_ERR = -1011;
        public const int CMID_NOT_SUPPORT_DATA = -1012;
        public const int CMID_THREADS_BUSY = -1013;
        public const int CMID_INVALID_TIMEOUT = -1014;

        #endregion

        #region UMXAlgo Iris Related Definitions

        /// <summary>
        /// Iris algorithm errors occupy -2000 to -2004.
        /// </summary>
        public const int UMXALGO_IRIS_ERROR_WRONG_TEMPLATE_SIZE = -2000;
        public const int UMXALGO_IRIS_ERROR_NO_INPUT_IMAGE = -2001;
        public const int UMXALGO_IRIS_ERROR_FAIL_TO_GENERATE_TEMPLATE = -2002;
        public const int UMXALGO_IRIS_ERROR_COMPARE_RESULT = -2003;
        public const int UMXALGO_IRIS_ERROR_FAIL_TO_COMPARE_TEMPLATES = -2004;

        #endregion

        /// <summary>
        /// Maps a code to its message by exact match. Only the dispatcher and iris codes have
        /// entries. Device codes such as UMXC_ERROR_WAIT_TIMEOUT (-1) or UMXC_SUCCESS (1), and any
        /// other value, return "Unknown". UMXC_RET_FAIL and UMXC_HTTP_RESP_NG are both 0, so
        /// passing either here yields "Success".
        /// </summary>
        public static string GetDispatcherResultMsg(int code)
        {
            // The case labels are compile-time constants. A new code needs a constant in its range
            // and a case here, and two constants with equal values would fail to compile as
            // duplicate labels.
            switch (code)
            {
                case CMID_ALGO_TYPE_ERR:
                    return "Algorithm type error";
                case CMID_THREADS_COUNT_ERR:
                    return "Threads count error";
                case CMID_INVALID_HANDLE_ERR:
                    return "Invalid handle error";
                case CMID_SET_FEATURE_DATA_ERR:
                    return "Feature data error";
                case CMID_SET_FEATURE_SIZE_ERR:
                    return "Feature size setting error";
                case CMID_SET_FEATURE_UUID_ERR:
                    return "Feature uuid setting error";
                case CMID_SET_CALLBACK_ERR:
                    return "Callback setting error";
                case CMID_SET_BUFFER_ERR:
                    return "Buffer setting error";
                case CMID_USER_NOT_EXIST_ERR:
                    return "User not exist";
                case CMID_LICENSE_ERR:
                    return "License error";
                case CMID_SET_BUFFER_DATA_ERR:
                    return "Buffer data setting error";
                case CMID_SET_WHICHEYE_ERR:
                    return "Whicheye setting error";
                case CMID_NOT_SUPPORT_DATA:
                    return "Not support";
                case CMID_THREADS_BUSY:
                    return "Threads busy";
                case CMID_INVALID_TIMEOUT:
                    return "Invalid timeout";
                case UMXALGO_IRIS_ERROR_WRONG_TEMPLATE_SIZE:
                    return "Wrong template size";
                case UMXALGO_IRIS_ERROR_NO_INPUT_IMAGE:
                    return "No input image";
                case UMXALGO_IRIS_ERROR_FAIL_TO_GENERATE_TEMPLATE:
                    return "Fail to generate iris template";
                case UMXALGO_IRIS_ERROR_COMPARE_RESULT:
                    return "Invalid compare result";
                case UMXALGO_IRIS_ERROR_FAIL_TO_COMPARE_TEMPLATES:
                    return "Fail to compare templates";
                // CMID_SUCCESS, which is 0, is the only non-negative code with its own message.
                case CMID_SUCCESS:
                    return "Success";
                default:
                    return "Unknown";
            }
        }

    }
}
