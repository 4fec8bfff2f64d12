using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.IO;
using System.Linq;
using System.Threading;
using CModule.Devices;
using MySql.Data.MySqlClient;
using tscore;
using ToolKit;

namespace CModule
{
    /// <summary>
    /// Program-wide state and helpers shared by tscore and the VB program (which calls the members
    /// unqualified, hence StandardModule). This part holds what the device drivers and the tscore
    /// classes use; the start-up members are in tsglobal.App.cs.
    /// </summary>
    [Microsoft.VisualBasic.CompilerServices.StandardModule]
    public static partial class tsglobal
    {
        /// <summary>The running application's settings, assigned at start-up (Iapp = APP).</summary>
        public static ITS_Application Iapp;

        /// <summary>Set when the program is closing: long device and report loops stop on it.</summary>
        public static bool STOP_ALL = false;

        /// <summary>Log file WriteLog appends to; while unset, lines go to the console only.</summary>
        public static string LogFile = null;

        private static readonly object log_lock = new object();

        #region background downloads, one worker per SDK
        public static BackgroundWorker bgDownload_ZK;
        public static BackgroundWorker bgDownload_CV;
        public static BackgroundWorker bgDownload_AV;
        public static BackgroundWorker bgDownload_AV_old;
        public static BackgroundWorker bgDownload_AVCom;
        public static BackgroundWorker bgDownload_CMI;
        #endregion

        /// <summary>
        /// Appends a time-stamped line to LogFile; echo (or no LogFile) also prints it on the console.
        /// A log that cannot be written never stops the caller.
        /// </summary>
        public static void WriteLog(string message, bool echo = false)
        {
            string line = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") + " " + message;
            if (echo || string.IsNullOrEmpty(LogFile))
                Console.WriteLine(line);
            if (string.IsNullOrEmpty(LogFile))
                return;
            try
            {
                lock (log_lock)
                    File.AppendAllText(LogFile, line + Environment.NewLine);
            }
            catch (Exception ex)
            {
                Console.WriteLine("EX WriteLog: " + ex.Message);
            }
        }

        /// <summary>
        /// Sleeps ms milliseconds on behalf of a loop; with verbose (and the application's
        /// Debug_Verbose) the wait is logged with where it comes from.
        /// </summary>
        public static void LogSleep(int ms, string where, string name, string stack, string tag, bool verbose)
        {
            if (verbose && Iapp != null && Iapp.Debug_Verbose)
                WriteLog(string.Format("Sleep {0}ms [{1}] {2} {3}", ms, where, name, tag), false);
            Thread.Sleep(ms);
        }

        /// <summary>VB-style CInt of a numeric string: rounds half to even, throws on text that is no number.</summary>
        public static int CInt(string value)
        {
            return Microsoft.VisualBasic.CompilerServices.Conversions.ToInteger(value);
        }

        #region devices
        /// <summary>Every device of ts_devices as its driver, ordered by device number.</summary>
        public static List<IA_Device> GetDevices(MySqlConnection cn)
        {
            return GetDevices(cn, false, new ts_devices[0]);
        }

        public static List<IA_Device> GetDevices(bool only_enabled)
        {
            using (MySqlConnection cn = mysql.NewCN(false))
            {
                return GetDevices(cn, only_enabled, new ts_devices[0]);
            }
        }

        public static List<IA_Device> GetDevices(MySqlConnection cn, bool only_enabled)
        {
            return GetDevices(cn, only_enabled, new ts_devices[0]);
        }

        /// <summary>
        /// The devices of ts_devices built by TS_Device.FromDR; only_enabled drops the disabled
        /// ones and a non-empty models list keeps those models only. A row whose model has no driver
        /// is left out and logged.
        /// </summary>
        public static List<IA_Device> GetDevices(MySqlConnection cn, bool only_enabled, ts_devices[] models)
        {
            var devices = new List<IA_Device>();
            DataTable dt = mysql.FillDT(cn, "SELECT * FROM ts_devices ORDER BY devNum, idDevice");
            if (dt == null)
                return devices;
            foreach (DataRow dr in dt.Rows)
            {
                try
                {
                    IA_Device device = TS_Device.FromDR(dr);
                    if (only_enabled && !device.Enabled)
                        continue;
                    if (models != null && models.Length > 0 && !models.Contains(device.devType))
                        continue;
                    devices.Add(device);
                }
                catch (Exception ex)
                {
                    WriteLog("Ex[GetDevices] idDevice=" + dr["idDevice"] + ": " + ex.Message, false);
                }
            }
            dt.Dispose();
            return devices;
        }
        #endregion
    }
}
