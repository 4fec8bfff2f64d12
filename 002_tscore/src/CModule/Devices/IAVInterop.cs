/*
 * Declares the device calls that an AV device binding exposes, so callers can work against this
 * contract. Most calls take Sno first and return an int. Bulk reads share one shape. A list,
 * template or progress call writes an int address and counts through ref parameters. The
 * RtlMoveMemory overloads take such an int Source and copy into a struct, an int or a byte array.
 * CKT_FreeMemory also takes an int address.
 */
using CKT_AV;
using System;

namespace CModule.Devices
{
    public interface IAVInterop
    {
        /// <summary>
        /// The overloads differ only in Destination: a CLOCKINGRECORD, PERSONINFO, PERSONINFOEX or
        /// int by ref, or a byte array. Source is an int address and Length is a byte count.
        /// </summary>
        bool RtlMoveMemory(ref CKT_AV.CLOCKINGRECORD Destination, int Source, int Length);

        bool RtlMoveMemory(ref CKT_AV.PERSONINFO Destination, int Source, int Length);
        bool RtlMoveMemory(ref CKT_AV.PERSONINFOEX Destination, int Source, int Length);
        bool RtlMoveMemory(ref int Destination, int Source, int Length);
        bool RtlMoveMemory(byte[] Destination, int Source, int Length);

        void GetLocalTime(ref CKT_AV.SYSTEMTIME lpSystemTime);

        CKT_AV.CLOCKINGRECORD clocking { get; set; }
        /// <summary>
        /// These timeouts take no Sno, unlike the per-device setters.
        /// </summary>
        int CKT_SetNetTimeouts(int LTime);
        int CKT_SetComTimeouts(int LTime);
        int CKT_FreeMemory(int address);
        /// <summary>
        /// The registration variants differ by transport: a COM port, a network address with or
        /// without login and port, or a USB index.
        /// </summary>
        int CKT_RegisterSno(int Sno, int ComPort);
        int CKT_RegisterNet(int Sno, string Addr);
        int CKT_RegisterNet_Login(int Sno,  string Addr, string username, string userpass);
        int CKT_RegisterNetWithPort(int sno, int port, string Addr);
        int CKT_RegisterNetWithPort_Login(int sno, int port, string Addr, string username, string userpass);

        int CKT_RegisterUSB(int Sno, int Index);
        int CKT_ModifyDeviceSno(int Sno, int num);
        int CKT_SetSleepTime(int Sno, int min);
        void CKT_UnregisterSnoNet(int Sno);
        int CKT_NetDaemon();
        int CKT_ComDaemon();
        void CKT_Disconnect();
        int CKT_ReportConnections(ref int ppSno);

        /// <summary>
        /// Getters that take a byte[] write into an array the caller allocates, and the callee
        /// cannot resize it.
        /// </summary>
        int CKT_GetDeviceCode(int Sno, byte[] code);
        int CKT_GetDeviceNetInfo(int Sno, ref CKT_AV.NETINFO pNetInfo);
        int CKT_SetDeviceIPAddr(int Sno, byte[] IP);
        int CKT_GetDaylightSavingTime(int Sno, byte[] dst);
        int CKT_SetDaylightSavingTime(int Sno, byte[] dst);
        int CKT_SetDeviceMask(int Sno, byte[] Mask);
        int CKT_SetDeviceGateway(int Sno, byte[] Gate);
        int CKT_SetDeviceServerIPAddr(int Sno, byte[] Svr);
        int CKT_SetDeviceMAC(int Sno, byte[] MAC);
        int CKT_SetDevicePort(int Sno, int Pno);
        /// <summary>
        /// Clock get and set share DATETIMEINFO by ref. Date and time can also be set separately
        /// from plain numeric parts.
        /// </summary>
        int CKT_GetDeviceClock(int Sno, ref DATETIMEINFO pDateTimeInfo);
        int CKT_SetDeviceClock(int Sno, ref DATETIMEINFO pDateTimeInfo);
        int CKT_SetDeviceDate(int Sno, ushort Year_Renamed, byte Month_Renamed, byte Day_Renamed);
        int CKT_SetDeviceTime(int Sno, byte Hour_Renamed, byte Minute_Renamed, byte Second_Renamed);

        /// <summary>
        /// Template reads return pFPData as an int address along with FPDataLen, while template
        /// writes take a byte[]. The byte[] RtlMoveMemory overload, called with that address and
        /// length, fits between the two.
        /// </summary>
        int CKT_GetFPTemplate(int Sno, int PersonID, int FPID, ref int pFPData, ref int FPDataLen);
        int CKT_GetDoorState(int Sno, ref int pState);
        int CKT_PutFPTemplate(int Sno, int PersonID, int FPID, byte[] pFPData, int FPDataLen);
        int CKT_GetFPTemplateSaveFile(int Sno, int PersonID, int FPID, string FPDataFilename);
        int CKT_PutFPTemplateLoadFile(int Sno, int PersonID, int FPID, string FPDataFilename);
        int CKT_GetFPRawData(int Sno, int PersonID, int FPID, byte[] FPRawData);
        /// <summary>
        /// Unlike CKT_PutFPTemplate, this takes raw data as a ref byte with a separate length.
        /// </summary>
        int CKT_PutFPRawData(int Sno, int PersonID, int FPID, ref byte FPRawData, int FPDataLen);
        int CKT_GetFPRawDataSaveFile(int Sno, int PersonID, int FPID, string FPDataFilename);
        int CKT_PutFPRawDataLoadFile(int Sno, int PersonID, int FPID, string FPDataFilename);

        int CKT_ListPersonInfo(int Sno, ref int pRecordCount, ref int ppPersons);
        int CKT_ModifyPersonInfo(int Sno, ref CKT_AV.PERSONINFO person);
        int CKT_ModifyPersonInfoLongName(int Sno, ref CKT_AV.PERSONINFOEX person);
        int CKT_DeletePersonInfo(int Sno, int PersonID, int backupID);
        int CKT_EraseAllPerson(int Sno);
        /// <summary>
        /// This writes an int into ppLongRun. The three Progress variants take that int as pLongRun
        /// instead of Sno, and write pRecCount, pRetCount and ppPersons.
        /// </summary>
        int CKT_ListPersonInfoEx(int Sno, ref int ppLongRun);
        int CKT_ListPersonProgress(int pLongRun, ref int pRecCount, ref int pRetCount, ref int ppPersons);
        int CKT_ListPersonProgressEx(int pLongRun, ref int pRecCount, ref int pRetCount, ref int ppPersons);
        int CKT_ListPersonProgressLongName(int pLongRun, ref int pRecCount, ref int pRetCount, ref int ppPersons);
        int CKT_GetCounts(int Sno, ref int pPersonCount, ref int pFPCount, ref int pClockingsCount);
        int CKT_GetRealTimeImage(int Sno, ref int width, ref int heigh, byte[] data);
        int CKT_ClearClockingRecord(int Sno, int type, int count);
        /// <summary>
        /// Both Ex clocking calls write an int into ppLongRun, which CKT_GetClockingRecordProgress
        /// takes as pLongRun.
        /// </summary>
        int CKT_GetClockingRecordEx(int Sno, ref int ppLongRun);
        int CKT_GetClockingNewRecordEx(int Sno, ref int ppLongRun);
        int CKT_GetClockingRecordProgress(int pLongRun, ref int pRecCount, ref int pRetCount, ref int ppPersons);
        int CKT_ResetDevice(int Sno);
        int CKT_GetDeviceInfo(int Sno, ref DEVICEINFO devinfo);
        int CKT_GetDeviceInfoEx(int Sno, ref DEVICEINFO devinfo);

        int CKT_SetDefaultAuth(int Sno, int Auth);
        int CKT_SetDoor(int Sno, int Second_Renamed);
        int CKT_SetDefaultVerify(int Sno, int val);
        int CKT_SetSpeakerVolume(int Sno, int Volume);

        int CKT_SetDeviceAdminPassword(int Sno, string Password);
        int CKT_SetRealtimeMode(int Sno, int RealMode);
        int CKT_SetFixWGHead(int Sno, int WGHead);
        int CKT_SetWG(int Sno, int WGMode);
        int CKT_SetRingAllow(int Sno, int type);
        int CKT_SetRepeatKQ(int Sno, int time);
        int CKT_SetAutoUpdate(int Sno, int AutoUpdate);

        int CKT_ForceOpenLock(int Sno);
        /// <summary>
        /// This takes no Sno and writes an int address through ppClockings.
        /// </summary>
        int CKT_ReadRealtimeClocking(ref int ppClockings);

        /// <summary>
        /// Getters that take an IntPtr write into memory the caller supplies. The matching setters
        /// take managed arrays or refs instead, such as TIMESECT[] here.
        /// </summary>
        int CKT_GetTimeSection(int Sno, int ord, IntPtr ts);
        int CKT_SetTimeSection(int Sno, int ord, CKT_AV.TIMESECT[] ts);

        int CKT_GetPictureFileHead(int Sno, int param, int reqcount, IntPtr ts, ref int RetCount);
        int CKT_GetPictureFile(int Sno, int usrID, string phead, string pfile);
        int CKT_DelPictureFile(int Sno, int usrID, string phead, string pfile);

        int CKT_GetStateChangeInfo(int Sno, int ord, byte[] sc);
        int CKT_SetStateChangeInfo(int Sno, int ord, byte[] sc);
        int CKT_GetGroup(int Sno, int ord, int[] grp);
        int CKT_GetFactoryInfoCode(int Sno, byte[] code);
        int CKT_SetGroup(int Sno, int ord, int[] grp);
        int CKT_GetHitRingInfo(int Sno, IntPtr hri);
        int CKT_SetHitRingInfo(int Sno, int ord, ref CKT_AV.RINGTIME ring);
        /// <summary>
        /// Messages are read and deleted by index and added through a ref struct. The message heads
        /// are fetched through an IntPtr.
        /// </summary>
        int CKT_GetMessageByIndex(int Sno, int idx, ref CKT_AV.CKT_MessageInfo msg);
        int CKT_AddMessage(int Sno, ref CKT_AV.CKT_MessageInfo msg);
        int CKT_GetAllMessageHead(int Sno, IntPtr mh);
        int CKT_DelMessageByIndex(int Sno, int idx);
        int CKT_SetDeviceMode(int Sno, int Mode);
        int CKT_ChangeConnectionMode(int Mode);
        int CKT_SetWorkCode(int Sno, int Mode);
        int CKT_GetMachineNumber(int Sno, byte[] MMID);
        int CKT_GetKQState(int Sno, ref CKT_AV.CKT_KQState kqs);
        int CKT_SetKQState(int Sno, ref CKT_AV.CKT_KQState kqs);

        int CKT_SetDateTimeFormat(int Sno, int dateF, int timeF);

        int CKT_DeleteAllPersonInfo(int Sno);
        int CKT_SetGPRS(int Sno, ref CKT_AV.GPRSinfo gpsi);
        int CKT_GetGPRS(int Sno, ref CKT_AV.GPRSinfo gpsi);
        int CKT_SetComparePrecision(int Sno, int bdjd);
        int CKT_SetComparePrecisionEx(int Sno, int bdjd11, int bdjd1n);
        int CKT_DeleteAdmins(int Sno);
        int CKT_RemoteSetDevice(int Sno);
        int CKT_VerifyFirmware(int Sno, ref CKT_AV.VerifyFirmware vf);
        int CKT_UploadFile(int Sno, ref CKT_AV.UploadFile uf);
        int CKT_GetWifiInfo(int Sno, ref WifiInfo wi);
        int CKT_SetWifiInfo(int Sno, ref WifiInfo wi);

        /// <summary>
        /// Counting and fetching share the userid, starttime and endtime filter. The fetch puts
        /// ppLongRun second, before the filter, unlike the other long-run calls.
        /// </summary>
        int CKT_GetClockingRecordCountBy(int Sno, uint userid, uint starttime, uint endtime, ref uint cnt);
        int CKT_GetClockingRecordBy(int Sno, ref int ppLongRun, uint userid, uint starttime, uint endtime);

        int CKT_RegisterFPRawData(int Sno, int userid, byte backcode, byte regcnt);


        int CKT_SetDoorAlarmDelay(int Sno, int Second);
    }

}
