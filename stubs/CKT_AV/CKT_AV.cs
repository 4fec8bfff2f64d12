// Stands in for the structs of the AV terminal SDK (the CKT_AV declarations of its native library),
// which cannot be had here. Compiled into tscore (see CKT_AV_Interop.cs). The structs sit in
// namespace CModule.Devices.CKT_AV, where both the C# (CKT_AV.X inside CModule.Devices) and the VB
// (CModule.Devices.CKT_AV.X, or CKT_AV.X with Imports CModule.Devices) look for them; the empty
// global namespace CKT_AV serves the `using CKT_AV;` lines. Only the fields the program reads.
global using CModule.Devices.CKT_AV;
using System.Runtime.InteropServices;

namespace CKT_AV
{
}

namespace CModule.Devices.CKT_AV
{
    [StructLayout(LayoutKind.Sequential, Pack = 1)]
    public struct CLOCKINGRECORD
    {
        public int ID;
        public int PersonID;
        public int Stat;
        public int BackupCode;
        public int WorkTyte;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 20)]
        public byte[] Time;
    }

    [StructLayout(LayoutKind.Sequential, Pack = 1)]
    public struct PERSONINFO
    {
        public int PersonID;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 12)]
        public byte[] Name;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 8)]
        public byte[] Password;
        public int CardNo;
        public int Dept;
        public int Group;
        public int KQOption;
        public int FPMark;
        public int Other;
    }

    [StructLayout(LayoutKind.Sequential, Pack = 1)]
    public struct PERSONINFOEX
    {
        public int PersonID;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 64)]
        public byte[] Name;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 8)]
        public byte[] Password;
        public int CardNo;
        public int Dept;
        public int Group;
        public int KQOption;
        public int FPMark;
        public int Other;
    }

    [StructLayout(LayoutKind.Sequential)]
    public struct SYSTEMTIME
    {
        public short wYear;
        public short wMonth;
        public short wDayOfWeek;
        public short wDay;
        public short wHour;
        public short wMinute;
        public short wSecond;
        public short wMilliseconds;
    }

    [StructLayout(LayoutKind.Sequential, Pack = 1)]
    public struct NETINFO
    {
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 4)]
        public byte[] IP;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 4)]
        public byte[] Mask;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 4)]
        public byte[] Gateway;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 4)]
        public byte[] ServerIP;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 6)]
        public byte[] MAC;
    }

    [StructLayout(LayoutKind.Sequential, Pack = 1)]
    public struct DATETIMEINFO
    {
        public ushort Year_Renamed;
        public byte Month_Renamed;
        public byte Day_Renamed;
        public byte Hour_Renamed;
        public byte Minute_Renamed;
        public byte Second_Renamed;
    }

    [StructLayout(LayoutKind.Sequential, Pack = 1)]
    public struct DEVICEINFO
    {
        public int ID;
        public int MajorVersion;
        public int MinorVersion;
        public int SpeakerVolume;
        public int Parameter;
        public int DefaultAuth;
        public int Fixedwiegand;
        public int FixWGHead;
        public int WGOption;
        public int AutoUpdateAllow;
        public int KQRepeatTime;
        public int RealTimeAllow;
        public int RingAllow;
        public int LockDelayTime;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 8)]
        public byte[] AdminPassword;
    }

    [StructLayout(LayoutKind.Sequential, Pack = 1)]
    public struct WifiInfo
    {
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 32)]
        public byte[] SSID;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 32)]
        public byte[] Key;
        public int Mode;
    }

    [StructLayout(LayoutKind.Sequential, Pack = 1)]
    public struct TIMESECT
    {
        public byte bHour;
        public byte bMinute;
        public byte eHour;
        public byte eMinute;
    }

    [StructLayout(LayoutKind.Sequential, Pack = 1)]
    public struct RINGTIME
    {
        public int hour;
        public int minute;
        public int week;
    }

    [StructLayout(LayoutKind.Sequential, Pack = 1)]
    public struct CKT_MessageInfo
    {
        public int PersonID;
        public int sYear, sMon, sDay, eYear, eMon, eDay;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 48)]
        public byte[] msg;
    }

    [StructLayout(LayoutKind.Sequential, Pack = 1)]
    public struct CKT_KQState
    {
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 16)]
        public byte[] State;
    }

    [StructLayout(LayoutKind.Sequential, Pack = 1)]
    public struct GPRSinfo
    {
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 32)]
        public byte[] APN;
        public int Port;
    }

    [StructLayout(LayoutKind.Sequential, Pack = 1)]
    public struct VerifyFirmware
    {
        public int Version;
        public int Size;
    }

    [StructLayout(LayoutKind.Sequential, Pack = 1)]
    public struct UploadFile
    {
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 128)]
        public byte[] FileName;
        public int Type;
    }
}
