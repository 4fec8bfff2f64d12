/*
 * Sequential-layout wrappers for fixed-length byte fields, each exposing a managed Value view of
 * its bytes.
 */
using System;
using System.Runtime.InteropServices;
using AlraTo.Client;

namespace AlraTo.Client
{
    [StructLayout(LayoutKind.Sequential)]
    struct BOOL_DATA
    {
        /// <summary>
        /// In a default struct the array is null, and Value then returns false. Any first byte
        /// other than exactly 1, such as 2, also reads as false.
        /// </summary>
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 1)]
        public byte[] value;

        public Boolean Value
        {
            get
            {
                if (value != null)
                {
                    if (value[0] == 1)
                        return true;
                    else
                        return false;
                }
                return false;
            }
        }

        public static explicit operator bool(BOOL_DATA b) => b.Value;
    }

    [StructLayout(LayoutKind.Sequential)]
    struct STRING_DATA
    {
        /// <summary>
        /// Marshals as exactly 128 bytes. Value decodes UTF-8 up to the first zero byte.
        /// </summary>
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 128)]
        public byte[] value;

        public String Value
        {
            get { return UMXUtil.GetString(this.value); }
        }
    }
}
