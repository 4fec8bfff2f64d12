using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using CModule.Devices;
using MySql.Data.MySqlClient;
using tscore;

namespace CModule
{
    /// <summary>The start-up members of tsglobal that the VB program uses.</summary>
    public static partial class tsglobal
    {
        /// <summary>The program's folders, made at start-up (Folder = New TS_Folders).</summary>
        public static TS_Folders Folder;

        /// <summary>The asynchronous operations under way (AsyncOperationLog).</summary>
        public static ConcurrentBag<AsyncOperationLog> async_logs = new ConcurrentBag<AsyncOperationLog>();

        /// <summary>A writer onto WriteLog, for code that logs through a TextWriter.</summary>
        public static TextWriter logger = new LogWriter();

        #region background work of the main window
        public static BackgroundWorker bgSmartExport;
        public static BackgroundWorker bgSmartAccess;
        public static BackgroundWorker bgBackgroundExport;
        public static Task bgDownload_WriteRecords;
        public static Thread ThDlRecords;
        #endregion

        /// <summary>
        /// The devices of ts_devices; the SDKs of the device families among them are started
        /// (devices_shared.init_devices_sockets), each once.
        /// </summary>
        public static List<IA_Device> GetGlobalDevices(MySqlConnection cn = null)
        {
            List<IA_Device> devices = cn == null ? GetDevices(false) : GetDevices(cn);
            bool zk = devices_shared.ZK == null && devices_shared.thZK == null && devices.Any(d => devices_shared.devList_ZK.Contains(d.devType));
            bool av = devices_shared.AV_New == null && devices.Any(d => devices_shared.devList_AV.Contains(d.devType) || devices_shared.devList_AVCom.Contains(d.devType));
            bool cv = devices_shared.CV == null && devices.Any(d => devices_shared.devList_CV.Contains(d.devType));
            if (zk || av || cv)
                devices_shared.init_devices_sockets(zk, av, cv);
            return devices;
        }

        /// <summary>LogSleep listed in async_logs while it sleeps.</summary>
        public static void LogTSleep(int ms, string where, string name, string stack, string tag, bool verbose)
        {
            var op = new AsyncOperationLog(where, name, stack, tag, true);
            try
            {
                LogSleep(ms, where, name, stack, tag, verbose);
            }
            finally
            {
                op.Remove();
            }
        }

        /// <summary>Waits for the task, listed in async_logs meanwhile.</summary>
        public static void LogWait(Task task, string where, string name, string stack, string tag, bool verbose)
        {
            var op = new AsyncOperationLog(where, name, stack, tag, true);
            try
            {
                if (verbose && Iapp != null && Iapp.Debug_Verbose)
                    WriteLog(string.Format("Wait [{0}] {1} {2}", where, name, tag), false);
                task?.Wait();
            }
            finally
            {
                op.Remove();
            }
        }

        private class LogWriter : TextWriter
        {
            public override Encoding Encoding
            {
                get { return Encoding.UTF8; }
            }

            public override void Write(string value)
            {
                WriteLog(value, false);
            }

            public override void WriteLine(string value)
            {
                WriteLog(value, false);
            }

            public override void Write(char value)
            {
                WriteLog(value.ToString(), false);
            }
        }
    }
}
