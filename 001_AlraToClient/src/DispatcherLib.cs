/*
 * Declares the platform-invoke entry points of the native dispatcher library and the callback type
 * it calls back through. The exports are grouped into lifecycle (initialize, callback
 * registration, terminate), enrolled feature management, matching, and debug level.
 * cmid_initialize writes a handle through its ref parameter, and every other import except
 * cmid_getLibVersion takes that handle as its first argument. PrintErrorResult turns a status code
 * into text through UMXResult, and UMXException adds a fixed "[UMX ERROR] " prefix to any message
 * it wraps.
 */
using System;
using System.Runtime.InteropServices;

namespace AlraTo.Client
{
    /// <summary>
    /// Dispatcher Library for interfacing with Dispatcher
    /// </summary>
    class DispatcherLib
    {
        /// <summary>
        /// Every import names this single constant, so all of them bind to the same native module,
        /// which is found by file name through the normal DLL search.
        /// </summary>
        internal const string _strlib = "dispatcherLib64.dll";

        /// <summary>
        /// Nearly all exports are StdCall, while the callback delegate below is Cdecl, so the two
        /// directions use different calling conventions.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal extern static void cmid_getLibVersion(out int major, out int minor, out int revision);

        /* DISPATCH */
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal extern static int cmid_initialize(int model, ref IntPtr handle, int numOfProcess, int maxNumOfUsers, IntPtr licPath, int imageFormat);
        /// <summary>
        /// This takes the handle from cmid_initialize. The export name is spelled as it stands in
        /// the library, so renaming it here would break binding.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal extern static int cmid_teminate(IntPtr _handle);
        /// <summary>
        /// The marshaler does not keep the delegate passed here alive, so the caller must hold a
        /// reference to it for as long as native code may call it.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal extern static int cmid_callbackRegistry(IntPtr handle, CMID_Callback callback);

        /* FEATURE */
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal extern static int cmid_create_feature(IntPtr handle, int height, int width, int src_size, IntPtr src_data, ref FEATURE_DATA ret_feature, out int ret_feature_size, ref RESULT_EVE_INFO eye_info);
        /// <summary>
        /// This has the same signature as cmid_create_feature, so mixing up the two compiles but
        /// changes which native routine runs.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal extern static int cmid_create_feature_encrypt(IntPtr handle, int height, int width, int src_size, IntPtr src_data, ref FEATURE_DATA ret_feature, out int ret_feature_size, ref RESULT_EVE_INFO eye_info);
        /// <summary>
        /// The two bool parameters are marshaled as 4-byte Win32 BOOL values by default. Each
        /// pointer is paired with its own size argument.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal extern static int cmid_insert_feature(IntPtr handle, IntPtr uuid, int uuid_size, IntPtr left_fet, int left_fet_size, IntPtr rigth_fet, int right_fet_size, bool init, bool raw_data);
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal extern static int cmid_insert_feature_encrypted(IntPtr handle, IntPtr uuid, int uuid_size, IntPtr left_fet, int left_fet_size, IntPtr rigth_fet, int right_fet_size, bool init, bool raw_data);
        /// <summary>
        /// The uuid is passed as a raw pointer plus a byte count, so the caller must pin or
        /// allocate unmanaged memory for it.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal extern static int cmid_delete_feature(IntPtr handle, IntPtr uuid, int uuid_size);
        /// <summary>
        /// Like the other calls, this returns an int status rather than throwing. Callers can turn
        /// that status into text with PrintErrorResult.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal extern static int cmid_delete_all_feature(IntPtr handle);

        /* MATCH */
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal extern static int cmid_request_verify_match(IntPtr handle, IntPtr src_feature, int src_feature_size, IntPtr dst_feature, int dst_feature_size, IntPtr far_score, out float ret_score, IntPtr sm_key_data, int sm_key_size);
        /// <summary>
        /// The native side writes ret_score, and the int return is the status code.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal extern static int cmid_request_verify_match_encrypted(IntPtr handle, IntPtr src_feature, int src_feature_size, IntPtr dst_feature, int dst_feature_size, IntPtr far_score, out float ret_score, IntPtr sm_key_data, int sm_key_size);
        /// <summary>
        /// ret_uuid is filled by the native side, so the UUID_DATA passed in must have the layout
        /// the library expects.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal extern static int cmid_request_identify_match(IntPtr handle, int whichEye, IntPtr feature, int feature_size, IntPtr far_score, int timeout, ref UUID_DATA ret_uuid, out float ret_score, IntPtr sm_key_data, int sm_key_size);
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal extern static int cmid_request_identify_match_encrypted(IntPtr handle, int whichEye, IntPtr feature, int feature_size, IntPtr far_score, int timeout, ref UUID_DATA ret_uuid, out float ret_score, IntPtr sm_key_data, int sm_key_size);
        /// <summary>
        /// seqNo is Int64 here but int in cmid_request_match, so callers must supply the matching
        /// width. There are no out parameters, so the call itself returns only a status.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal extern static int cmid_request_simultaneous_match(IntPtr handle, Int64 seqNo, IntPtr l_feature, int l_feature_size, IntPtr r_feature, int r_feature_size, IntPtr echo_txt, Int64 echo_size, IntPtr sm_key_data, int sm_key_size);
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal extern static int cmid_request_simultaneous_match_encrypted(IntPtr handle, Int64 seqNo, IntPtr l_feature, int l_feature_size, IntPtr r_feature, int r_feature_size, IntPtr echo_txt, Int64 echo_size, IntPtr sm_key_data, int sm_key_size);
        /// <summary>
        /// far_score is passed by pointer, so the value must sit in unmanaged memory for the
        /// duration of the call.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal extern static int cmid_set_far_score(IntPtr handle, IntPtr far_score);
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal extern static int cmid_request_match(IntPtr handle, int seqNo, int whichEye, IntPtr feature, int feature_size, IntPtr echo_txt, int echo_size);
        /// <summary>
        /// This takes raw image data with its height, width, and size instead of a prepared
        /// feature.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal extern static int cmid_request_pic_match(IntPtr handle, int seqNo, int whichEye, int height, int width, int src_size, IntPtr src_data, IntPtr echo_txt, int echo_size);
        /// <summary>
        /// Unlike cmid_request_pic_match, there is no src_size for either image; only the height
        /// and width of each side are passed.
        /// </summary>
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal extern static int cmid_request_pic_simultaneous_match(IntPtr handle, int seqNo, int l_height, int l_width, IntPtr l_src_data, int r_height, int r_width, IntPtr r_src_data, IntPtr echo_txt, int echo_size);

        /* DEBUG */
        [DllImport(_strlib, CallingConvention = CallingConvention.StdCall)]
        internal extern static int cmid_debug_level(IntPtr handle, int level);

        /// <summary>
        /// The native code must call this pointer with the cdecl convention, and the result struct
        /// arrives by value.
        /// </summary>
        [UnmanagedFunctionPointer(CallingConvention.Cdecl)]
        internal delegate void CMID_Callback(CMI_RESULT_INFO inf);

        /// <summary>
        /// Print errors if errCode is not succeeded.
        /// </summary>
        /// <param name="errCode">The number of error</param>
        public static void PrintErrorResult(int errCode)
        {
            // This prints the message for whatever code it is given, success included, so checking
            // the code is left to the caller.
            Console.WriteLine(UMXResult.GetDispatcherResultMsg(errCode));
        }
    }

    /// <summary>
    /// A class inherited by Exception
    /// </summary>
    public class UMXException : Exception
    {
        /// <summary>
        /// UMX Exception shows message, [UMX ERROR].
        /// </summary>
        /// <param name="errMsg">A message that you want to print </param>
        public UMXException(string errMsg)
            : base("[UMX ERROR] " + errMsg)
        {

        }
    }
}
