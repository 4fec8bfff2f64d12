using System;
using System.Text;

namespace tscore
{
    public class Structs
    {
        /// <summary>
        /// The files a ZK terminal writes to and reads from a USB disk: user.dat, 72 bytes per
        /// user (0-1 index, 2 privilege, 3-10 password, 11-34 name, 35-38 card, 39 group,
        /// 40-47 time zones, 48-71 user number as text), and n_attlog.dat, one tab-separated
        /// text line per clocking (user number, time, device, state, verify mode, work code).
        /// </summary>
        public class UDisk
        {
            private static readonly Encoding Text = Encoding.Default;

            public void SetSSRUserInfoToDat(byte[] DataBuf, int iPIN, int iPrivilege, string sPassword, string sName, int iCard, int iGroup, string sTimeZones, string sPIN2)
            {
                Array.Clear(DataBuf, 0, 72);
                DataBuf[0] = (byte)(iPIN & 0xFF);
                DataBuf[1] = (byte)((iPIN >> 8) & 0xFF);
                DataBuf[2] = (byte)iPrivilege;
                PutText(DataBuf, 3, 8, sPassword);
                PutText(DataBuf, 11, 24, sName);
                Array.Copy(BitConverter.GetBytes(iCard), 0, DataBuf, 35, 4);
                DataBuf[39] = (byte)iGroup;
                PutText(DataBuf, 40, 8, sTimeZones);
                PutText(DataBuf, 48, 24, sPIN2);
            }

            public void GetSSRUserInfoFromDat(byte[] DataBuf, out int iPIN, out int iPrivilege, out string sPassword, out string sName, out int iCard, out int iGroup, out string sTimeZones, out string sPIN2)
            {
                iPIN = DataBuf[0] + DataBuf[1] * 256;
                iPrivilege = DataBuf[2];
                sPassword = GetText(DataBuf, 3, 8);
                sName = GetText(DataBuf, 11, 24);
                iCard = BitConverter.ToInt32(DataBuf, 35);
                iGroup = DataBuf[39];
                sTimeZones = GetText(DataBuf, 40, 8);
                sPIN2 = GetText(DataBuf, 48, 24);
            }

            /// <summary>Splits one attlog line (CR LF included in iLen) into its fields.</summary>
            public void GetAttLogFromDat(byte[] DataBuf, int iLen, out string sPIN2, out string sTime, out string sDeviceID, out string sState, out string sVerified, out string sWorkcode)
            {
                var f = Text.GetString(DataBuf, 0, Math.Min(iLen, DataBuf.Length)).TrimEnd('\r', '\n').Split('\t');
                sPIN2 = Field(f, 0);
                sTime = Field(f, 1);
                sDeviceID = Field(f, 2);
                sState = Field(f, 3);
                sVerified = Field(f, 4);
                sWorkcode = Field(f, 5);
            }

            private static string Field(string[] f, int i)
            {
                return i < f.Length ? f[i].Trim() : "";
            }

            private static void PutText(byte[] buf, int start, int len, string s)
            {
                var b = Text.GetBytes(s ?? "");
                Array.Copy(b, 0, buf, start, Math.Min(b.Length, len));
            }

            private static string GetText(byte[] buf, int start, int len)
            {
                return Text.GetString(buf, start, len).TrimEnd('\0').Trim();
            }
        }
    }
}
