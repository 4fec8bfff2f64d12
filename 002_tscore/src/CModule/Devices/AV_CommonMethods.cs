using System;
using System.Linq;
using System.Runtime.InteropServices;
using tscore;
using ToolKit;

namespace CModule.Devices
{
    /// <summary>
    /// Reads of the AV terminals the AV forms share, over the SDK binding (IAVInterop). A terminal
    /// is addressed by its serial number (Sno). Fingerprints are kept as bioType.AV_FP: sData1 the
    /// template as hex, nData1 its length in bytes.
    /// </summary>
    public class AV_CommonMethods
    {
        /// <summary>The terminal's bell times into ringInfo (one entry each); false when the read fails.</summary>
        public static bool GetHitRingInfo(IAVInterop AV, CKT_AV.RINGTIME[] ringInfo, int Sno)
        {
            int size = Marshal.SizeOf(typeof(CKT_AV.RINGTIME));
            IntPtr buffer = Marshal.AllocHGlobal(size * ringInfo.Length);
            try
            {
                if (AV.CKT_GetHitRingInfo(Sno, buffer) != 1)
                    return false;
                for (int i = 0; i < ringInfo.Length; i++)
                    ringInfo[i] = (CKT_AV.RINGTIME)Marshal.PtrToStructure(buffer + i * size, typeof(CKT_AV.RINGTIME));
                return true;
            }
            finally
            {
                Marshal.FreeHGlobal(buffer);
            }
        }

        /// <summary>Time section nTS of the terminal into t (one entry a weekday); false when the read fails.</summary>
        public static bool GetTimeSection(IAVInterop AV, CKT_AV.TIMESECT[] t, int nTS, int Sno)
        {
            int size = Marshal.SizeOf(typeof(CKT_AV.TIMESECT));
            IntPtr buffer = Marshal.AllocHGlobal(size * t.Length);
            try
            {
                if (AV.CKT_GetTimeSection(Sno, nTS, buffer) != 1)
                    return false;
                for (int i = 0; i < t.Length; i++)
                    t[i] = (CKT_AV.TIMESECT)Marshal.PtrToStructure(buffer + i * size, typeof(CKT_AV.TIMESECT));
                return true;
            }
            finally
            {
                Marshal.FreeHGlobal(buffer);
            }
        }

        /// <summary>
        /// Saves in ts_users_bio the fingerprints the terminal keeps for the user: tmp1 is the
        /// terminal's FPMark, a bit a finger (1 the first, 2 the second). 1 when any was saved.
        /// </summary>
        public static int AV_GetBiometricData(TS_User Utente, IAVInterop AV, IA_Device device)
        {
            int mark = (Utente.tmp1 ?? "").ToInt();
            int Sno = (device.Serial ?? "").ToInt();
            bool saved = false;
            for (int finger = 1; finger <= 2; finger++)
            {
                if ((mark & finger) == 0)
                    continue;
                int address = 0, len = 0;
                if (AV.CKT_GetFPTemplate(Sno, Utente.idUser, finger, ref address, ref len) != 1 || len <= 0)
                    continue;
                byte[] data = new byte[len];
                AV.RtlMoveMemory(data, address, len);
                AV.CKT_FreeMemory(address);
                var bio = new bioInfo { idUser = Utente.idUser, bioType = bioType.AV_FP, bioIndex = finger };
                AV_FP_to_TS_FP(data, bio);
                saved |= bio.Save();
            }
            return saved ? 1 : 0;
        }

        /// <summary>A template as the AV SDK gives it into the bioInfo's data (hex text and length).</summary>
        public static void AV_FP_to_TS_FP(byte[] template, bioInfo bio)
        {
            template = template ?? new byte[0];
            bio.sData1 = string.Concat(template.Select(b => b.ToString("X2")));
            bio.nData1 = template.Length;
        }
    }
}
