namespace AlraTo.Client
{
    /// <summary>
    /// Field widths of DISCOVERY_MSG; with them the message is exactly the 1024 bytes the
    /// discovery probe and reply carry.
    /// </summary>
    internal static class DISCOVERY_SIZE
    {
        public const int DISCOVERY_STRING_4 = 4;
        public const int DISCOVERY_STRING_6 = 6;
        public const int DISCOVERY_STRING_16 = 16;
        public const int DISCOVERY_STRING_32 = 32;
        public const int DISCOVERY_STRING_64 = 64;
    }
}

namespace AlraTo.Client.Network
{
    /// <summary>
    /// A terminal's answer to the discovery probe.
    /// </summary>
    public class DiscoveryMessage
    {
        public byte Command { get; set; }
        public string Mac { get; set; }
        public string DHCP { get; set; }
        public string Name { get; set; }
        public string IP { get; set; }
        public string Gateway { get; set; }
        public string Subnet { get; set; }
        public string Model { get; set; }
        public string FirmwareVersion { get; set; }
        public string SerialNumber { get; set; }
        public string KernelVersion { get; set; }
        public string HardwareVersion { get; set; }
        public string BootVersion { get; set; }
        public string RootVersion { get; set; }
        public string RecoveryVersion { get; set; }
        public string AppVersion { get; set; }
        public string Site { get; set; }
        public string FileName { get; set; }
        public string FPGA_fps { get; set; }
        public byte[] Template { get; set; }
    }
}
