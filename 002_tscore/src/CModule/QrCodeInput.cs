/*
 * Declares a QR code input record laid out for native marshaling, plus two proxy setting enums
 * whose aliases reuse the same values.
 */
using System.Runtime.InteropServices;

namespace CModule
{
    /// <summary>
    /// Sequential layout with Pack 8 gives these offsets. The three bytes sit at 0 to 2, the uint
    /// at 4, the ushort at 8, and the next two bytes at 10 and 11. The ulong sits at 16, a byte at
    /// 24, and the 92-byte array at 25. That makes 117 bytes, padded to 120.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack = 8)]
    public struct QrCodeInput
    {
        [MarshalAs(UnmanagedType.U1)]
        public byte qrcode_device_type;
        [MarshalAs(UnmanagedType.U1)]
        public byte qrcode_type;
        [MarshalAs(UnmanagedType.U1)]
        public byte qrcode_net_control_type;
        [MarshalAs(UnmanagedType.U4)]
        public uint qrcode_start_timespan;
        [MarshalAs(UnmanagedType.U2)]
        public ushort qrcode_valid_minutes;
        [MarshalAs(UnmanagedType.U1)]
        public byte qrcode_valid_times;
        [MarshalAs(UnmanagedType.U1)]
        public byte qrcode_usr_type;
        [MarshalAs(UnmanagedType.U8)]
        public ulong qrcode_create_timespan;
        [MarshalAs(UnmanagedType.U1)]
        public byte qrcode_auto_floor;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 92, ArraySubType = UnmanagedType.U1)]
        public byte[] qrcode_manaul_floors;
    }
    public enum ts_proxy_mode
    {
        off = 0,
        ie = 1,
        manual = 2,
        proxy_off = off, proxy_ie = ie, proxy_on = manual
    }
    public enum ts_proxy_credentials
    {
        off = 0,
        load_default = 1,
        manual = 2,
        proxy_cred_off = off, proxy_cred_ad = load_default, proxy_cred_manual = manual
    }
}
