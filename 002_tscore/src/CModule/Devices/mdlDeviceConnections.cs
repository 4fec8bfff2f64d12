using System;
using System.Collections.Generic;
using System.ComponentModel;
using tscore;

namespace CModule.Devices
{
    /// <summary>
    /// The connection of the device window (frmDevice) to its device: bgConnect connects, reads the
    /// device's information and keeps the device taken (its ts_devices_queue row and its SDK)
    /// until it is cancelled. Progress: 0 unreachable, 1 connected, 2 refresh the queue row,
    /// 3 reading the information.
    /// </summary>
    [Microsoft.VisualBasic.CompilerServices.StandardModule]
    public static class mdlDeviceConnections
    {
        /// <summary>Set the device's clock on connection (APP.Advanced.ClockSync).</summary>
        public static bool ClockSync = true;
        /// <summary>The window offers a new attempt (its retry button is shown).</summary>
        public static bool bgConnect_RetryConnection = false;
        public static BackgroundWorker bgConnect;
        /// <summary>The device bgConnect connected.</summary>
        public static IA_Device myDevice;

        private const int queue_refresh_ms = 20000;

        /// <summary>Connects bgConnect to the device after delay milliseconds (the window shows its state meanwhile).</summary>
        public static void Conn_Avvia(IA_Device device, int delay)
        {
            myDevice = device;
            if (bgConnect == null || bgConnect.IsBusy)
                return;
            bgConnect.WorkerReportsProgress = true;
            bgConnect.WorkerSupportsCancellation = true;
            bgConnect.RunWorkerAsync(delay);
        }

        public static void bgConnect_DoWork(object sender, DoWorkEventArgs e)
        {
            var bgw = (BackgroundWorker)sender;
            IA_Device device = myDevice;
            int delay = e.Argument is int ? (int)e.Argument : 0;
            if (device == null)
                return;

            // frmConnQueue has queued this PC for the window (its row) and taken the SDK's flag for it
            bool held = false;
            if (!device.CheckQueue(true, "DeviceBusy"))
            {
                held = Convert.ToString(ToolKit.mysql.Scalar("SELECT source FROM ts_devices_queue WHERE idDevice = @d", device.idDevice)) == tsglobal.Iapp.PCTOKEN + ".ADMIN";
                if (!held)
                {
                    bgw.ReportProgress(0);
                    return;
                }
            }
            bool taken = held;
            try
            {
                while (!held && !device.IsResourceFree() && !bgw.CancellationPending && !tsglobal.STOP_ALL)
                    tsglobal.LogSleep(100, "bgConnect_DoWork", device.devName, "", "resource", false);
                if (bgw.CancellationPending || tsglobal.STOP_ALL)
                    return;
                device.OccupyResource();
                taken = true;

                for (int waited = 0; waited < delay && !bgw.CancellationPending; waited += 100)
                    tsglobal.LogSleep(100, "bgConnect_DoWork", device.devName, "", "delay", false);
                // no ping first: the connection itself tells an unreachable device
                if (bgw.CancellationPending || !device.Connect(ClockSync, false))
                {
                    bgw.ReportProgress(0);
                    return;
                }
                bgw.ReportProgress(3);
                device.GetInfo();
                bgw.ReportProgress(1);

                int elapsed = 0;
                while (!bgw.CancellationPending && !tsglobal.STOP_ALL)
                {
                    tsglobal.LogSleep(100, "bgConnect_DoWork", device.devName, "", "connected", false);
                    elapsed += 100;
                    if (elapsed % queue_refresh_ms == 0)
                        bgw.ReportProgress(2);
                }
                device.Disconnect();
            }
            catch (Exception ex)
            {
                tsglobal.WriteLog("Ex[bgConnect] " + device.devicename_for_log + ": " + ex.Message, false);
                bgw.ReportProgress(0);
            }
            finally
            {
                if (taken)
                    device.FreeResource();
                device.DeleteQueue();
            }
        }

        public static void bgConnect_RunWorkerCompleted(object sender, RunWorkerCompletedEventArgs e)
        {
            if (e.Error != null)
                tsglobal.WriteLog("Ex[bgConnect]: " + e.Error.Message, false);
        }

        /// <summary>Downloads the connected device's clockings and writes them through SmartSync.</summary>
        public static RecordResult ScaricaRegistrazioni(bool isBackground, bool report_progress)
        {
            if (myDevice == null)
                return new RecordResult { command_failed = true };
            List<TS_Record> records;
            try
            {
                records = myDevice.GetRecords("", isBackground);
            }
            catch (Exception ex)
            {
                tsglobal.WriteLog("Ex[ScaricaRegistrazioni] " + myDevice.devicename_for_log + ": " + ex.Message, false);
                records = null;
            }
            return mdlComune.APP.Services.SmartSync.ScriviRecord(records, myDevice, report_progress, null);
        }
    }
}
