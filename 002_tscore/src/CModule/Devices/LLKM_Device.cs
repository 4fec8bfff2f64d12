/*
 * Lets these readers sit in the device list behind the common device interface while doing no
 * device I/O. Connect raises Connecting, then ConnFailed through Disconnect, and returns false
 * without throwing. The busy flag works as for other drivers: a static in devices_shared shared by
 * all readers of this kind.
 */
using System;
using System.Collections.Generic;
using System.Data;
using tscore;

namespace CModule.Devices
{
    /// <summary>
    /// The QVisio QR-code readers (devList_LLKM). They are not reached directly: they are bound to
    /// the account by serial number and served through the cloud (QR cards, clockings), so there is
    /// no SDK behind this driver. Connect always fails, and the device calls throw
    /// NotSupportedException as CV_Device does for the calls its SDK lacks.
    /// </summary>
    public class LLKM_Device : TS_Device, IA_Device, IAreaTreeObject
    {
        #region [ctor]

        public LLKM_Device() { }

        public LLKM_Device(DataRow dr)
            : base(dr)
        {
        }

        #endregion

        public bool Connect(bool ForceSyncClock = true, bool ping_device = true, int max_latency = 750)
        {
            EReportStatus(DeviceStatusReport.Connecting, (string)null);
            Console.WriteLine("LLKM->Connect: [" + Serial + "] reached through the cloud only");
            Disconnect(DeviceStatusReport.ConnFailed);
            return false;
        }

        /// <summary>
        /// There is no link to close. Only a status other than Disconnected is raised, which is how
        /// Connect reports ConnFailed.
        /// </summary>
        public void Disconnect(DeviceStatusReport EventToRaise = DeviceStatusReport.Disconnected)
        {
            if (EventToRaise != DeviceStatusReport.Disconnected)
            {
                EReportStatus(EventToRaise, (string)null);
            }
        }

        public bool IsResourceFree()
        {
            return !devices_shared.occupato_LLKM;
        }

        public void OccupyResource()
        {
            Console.WriteLine("{0}[{1}]: occupato_LLKM = TRUE", devName, devNum);
            devices_shared.occupato_LLKM = true;
        }

        public void FreeResource()
        {
            Console.WriteLine("{0}[{1}]: occupato_LLKM = FALSE", devName, devNum);
            devices_shared.occupato_LLKM = false;
        }

        /// <summary>
        /// These calls throw instead of returning false, so a caller that treats false as failure
        /// must also catch NotSupportedException.
        /// </summary>
        public bool OpenDoor() { throw new NotSupportedException(); }

        public bool SyncClock() { throw new NotSupportedException(); }

        public bool SyncClock(DateTime date_and_time) { throw new NotSupportedException(); }

        public bool GetInfo() { throw new NotSupportedException(); }

        public bool GetRecordsCount() { throw new NotSupportedException(); }

        public bool DelRecords() { throw new NotSupportedException(); }

        public List<TS_Record> GetRecords(string download_id = "", bool isBackground = false) { throw new NotSupportedException(); }

        public List<CTS_User> GetUsers(ref bool Cancel) { throw new NotSupportedException(); }

        public dev_userCmd_result SetUsers(List<CTS_User> users, ref bool StopCommand) { throw new NotSupportedException(); }

        public dev_userCmd_result DelUsers(List<CTS_User> users, ref bool StopCommand) { throw new NotSupportedException(); }

        public List<bioInfo> GetBiometricData() { throw new NotSupportedException(); }

        public List<bioInfo> GetBiometricData(int idUser) { throw new NotSupportedException(); }

        public void SetBiometricData(bioInfo BioData) { throw new NotSupportedException(); }

        public void SetBiometricData(List<bioInfo> BioDataList) { throw new NotSupportedException(); }
    }
}
