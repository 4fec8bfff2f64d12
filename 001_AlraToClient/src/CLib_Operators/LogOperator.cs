/*
 * Wraps the native log functions of one device connection. Each query or delete first calls
 * CheckLockState, then passes PrevHandle, IPAddress and LockUID from OperatorBase to a UMXPrevLib
 * function, and hands the returned code to the locking connection's HandleException before reading
 * any output. Read calls fill LOG_DATA structs, and ConvertLogClass maps each one to a Log entity.
 * Paged reads loop over page sections until HasMore reads false, while date reads first ask for a
 * count to size their array. ReceivedLogData handles records pushed from the device: it builds
 * access, match or device event arguments and raises the events that have subscribers.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Runtime.InteropServices;
using AlraTo.Client.Entities;
using AlraTo.Client.Enums;
using AlraTo.Client.Events;

namespace AlraTo.Client.CLib_Operators
{
    internal class LogOperator : OperatorBase
    {
        /// <summary>
        /// Unlike the access and device delegates below, this delegate is public, so onMatchLog is
        /// the one event whose handler type is visible outside the assembly.
        /// </summary>
        public delegate void MatchLogEventHandler(MatchLogEventArgs matchLogEventArgs);
        internal delegate void AccessEventLogEventHandler(AccessEventLogEventArgs eventLogEventArgs);
        internal delegate void DeviceEventLogEventHandler(DeviceEventLogEventArgs eventLogEventArgs);

        /// <summary>
        /// This is the backing field behind the explicit add and remove accessors, so
        /// ReceivedLogData can test it for null and invoke it directly. Removing the last handler
        /// with -= sets the field back to null, and the early return in ReceivedLogData depends on
        /// that.
        /// </summary>
        private MatchLogEventHandler onMatchLogHandler;
        public event MatchLogEventHandler onMatchLog
        {
            add { onMatchLogHandler += value; }
            remove { onMatchLogHandler -= value; }
        }

        private AccessEventLogEventHandler onAccessEventLogHandler;
        internal event AccessEventLogEventHandler onAccessEventLog
        {
            add { onAccessEventLogHandler += value; }
            remove { onAccessEventLogHandler -= value; }
        }

        private DeviceEventLogEventHandler onDeviceEventLogHandler;
        internal event DeviceEventLogEventHandler onDeviceEventLog
        {
            add { onDeviceEventLogHandler += value; }
            remove { onDeviceEventLogHandler -= value; }
        }

        /// <summary>
        /// Passes the locking connection to the base class through Init. Every method below uses
        /// that connection's HandleException for its result codes.
        /// </summary>
        public LogOperator(UMXCLockingConnection lockingConnection)
        {
            Init(lockingConnection);
        }

        /// <summary>
        /// Counts all stored logs. The native call fills LOG_DATA_INFO by ref, and only its count
        /// field is returned.
        /// </summary>
        public int GetCount()
        {
            // Every public call in this class checks the lock state before it touches the native
            // library.
            CheckLockState();

            LOG_DATA_INFO logDataInfo = new LOG_DATA_INFO();

            int result = UMXPrevLib.umxc_getLogCount(
                PrevHandle,
                IPAddress,
                LockUID,
                ref logDataInfo);
            // The result code is handled before the count is read, so a failure is dealt with
            // before any value from the struct is used.
            _lockingConnection.HandleException(result);
            return logDataInfo.count;
        }

        /// <summary>
        /// The from and to strings are passed through unchanged; no parsing or validation happens
        /// on this side.
        /// </summary>
        public int GetCount(String from, String to)
        {
            CheckLockState();

            LOG_DATA_INFO logDataInfo = new LOG_DATA_INFO();

            int result = UMXPrevLib.umxc_getLogCountFromToDate(
                PrevHandle,
                IPAddress,
                LockUID,
                from,
                to,
                ref logDataInfo);
            _lockingConnection.HandleException(result);
            return logDataInfo.count;
        }

        /// <summary>
        /// type.ToString() sends the enum member's name, so LogEventType.Network is sent as
        /// "Network". These are the same names that ReceivedLogData's switch compares against.
        /// </summary>
        public int GetCount(LogEventType type, String from, String to)
        {
            CheckLockState();

            LOG_DATA_INFO logDataInfo = new LOG_DATA_INFO();

            int result = UMXPrevLib.umxc_getLogCountFromToDateForType(
                PrevHandle,
                IPAddress,
                LockUID,
                type.ToString(),
                from,
                to,
                ref logDataInfo);
            _lockingConnection.HandleException(result);
            return logDataInfo.count;
        }

        /// <summary>
        /// The native call fills a one-element array, and only element 0 is converted. If no record
        /// was written, that element keeps its default values.
        /// </summary>
        public AlraTo.Client.Entities.Log GetLog(int logUID)
        {
            CheckLockState();

            LOG_DATA[] logDatas = new LOG_DATA[1];

            int result = UMXPrevLib.umxc_getLog(
                PrevHandle,
                IPAddress,
                LockUID,
                logUID,
                logDatas);
            _lockingConnection.HandleException(result);
            return ConvertLogClass(logDatas[0]);
        }

        /// <summary>
        /// Works like GetLog, but the native side chooses the record, so no UID is passed.
        /// </summary>
        public AlraTo.Client.Entities.Log GetLatestLog()
        {
            CheckLockState();

            LOG_DATA[] logDatas = new LOG_DATA[1];

            int result = UMXPrevLib.umxc_getLatestLog(
                PrevHandle,
                IPAddress,
                LockUID,
                logDatas);
            _lockingConnection.HandleException(result);
            return ConvertLogClass(logDatas[0]);
        }

        /// <summary>
        /// The buffer holds at least 50 entries and grows to count when more are requested, and
        /// only logDataInfo.count of them are read.
        /// </summary>
        public List<AlraTo.Client.Entities.Log> GetLatestLogs(int count)
        {
            CheckLockState();

            List<AlraTo.Client.Entities.Log> returnValue = new List<AlraTo.Client.Entities.Log>();

            // Example: with count 200 the array gets Math.Max(200, UMXC_MAX_SIZE_LOG_COUNT) slots.
            // The requested count is still passed separately to the native call.
            LOG_DATA[] logDatas = new LOG_DATA[Math.Max(count, UMXSize.UMXC_MAX_SIZE_LOG_COUNT)];
            LOG_DATA_INFO logDataInfo;
            logDataInfo = new LOG_DATA_INFO();

            int result = UMXPrevLib.umxc_getLatestLogs(
                PrevHandle,
                IPAddress,
                LockUID,
                count,
                logDatas,
                ref logDataInfo);
            _lockingConnection.HandleException(result);
            // Both bounds are checked, so a reported count larger than the array stops at the
            // array's length instead of indexing past it.
            for (int i = 0; i < logDataInfo.count && i < logDatas.Length; i++)
            {
                returnValue.Add(ConvertLogClass(logDatas[i]));
            }
            return returnValue;
        }

        /// <summary>
        /// Reads every record, one page section at a time, through unmanaged memory. A single
        /// buffer of 50 LOG_DATA structs is reused for each page, and the records are copied out
        /// into the returned list.
        /// </summary>
        public List<AlraTo.Client.Entities.Log> GetAllLogs()
        {
            CheckLockState();

            List<AlraTo.Client.Entities.Log> returnValue = new List<AlraTo.Client.Entities.Log>();
            // Page sections are numbered from 1 here, and each pass asks for the next one.
            int pageSection = 1;

            // Marshal.SizeOf gives the unmanaged size of the struct, so the offsets match the
            // native layout. Example: a page of three records is read at offsets 0, size and 2 *
            // size.
            int size = Marshal.SizeOf(typeof(LOG_DATA));
            IntPtr logDatas = Marshal.AllocHGlobal(size * 50);
            LOG_DATA_INFO logDataInfo = new LOG_DATA_INFO();

            // The finally block frees the HGlobal buffer even if HandleException or a conversion
            // throws partway through the pages.
            try
            {
                do
                {
                    int result = UMXPrevLib.umxc_getLogsPageSection(
                            PrevHandle,
                            IPAddress,
                            LockUID,
                            pageSection,
                            logDatas,
                            ref logDataInfo);
                    _lockingConnection.HandleException(result);
                    for (int i = 0; i < logDataInfo.count; i++)
                    {
                        // PtrToStructure copies each record out of the buffer before the next page
                        // overwrites it.
                        returnValue.Add(ConvertLogClass((LOG_DATA)Marshal.PtrToStructure(logDatas + i * size, typeof(LOG_DATA))));
                    }
                    // The loop runs at least once and ends after the first page whose
                    // LOG_DATA_INFO reports HasMore as false.
                    pageSection++;
                } while (logDataInfo.HasMore);
            }
            finally
            {
                Marshal.FreeHGlobal(logDatas);
            }
            return returnValue;
        }

        /// <summary>
        /// Pages through an ID range the same way GetAllLogs does. Here a managed array sized
        /// UMXC_MAX_SIZE_LOG_COUNT is filled by the marshaller, and fromId and toId are resent
        /// unchanged with every page section.
        /// </summary>
        public List<AlraTo.Client.Entities.Log> GetLogs(
            int fromId,
            int toId)
        {
            CheckLockState();

            List<AlraTo.Client.Entities.Log> returnValue = new List<AlraTo.Client.Entities.Log>();

            int pageSection = 1;

            LOG_DATA[] logDatas = new LOG_DATA[UMXSize.UMXC_MAX_SIZE_LOG_COUNT];
            LOG_DATA_INFO logDataInfo = new LOG_DATA_INFO();

            do
            {
                int result = UMXPrevLib.umxc_getLogsFromTo(
                    PrevHandle,
                    IPAddress,
                    LockUID,
                    pageSection,
                    fromId,
                    toId,
                    logDatas,
                    ref logDataInfo);
                _lockingConnection.HandleException(result);
                for (int i = 0; i < logDataInfo.count; i++)
                {
                    returnValue.Add(ConvertLogClass(logDatas[i]));
                }
                pageSection++;
            } while (logDataInfo.HasMore);
            return returnValue;
        }

        /// <summary>
        /// Makes two native calls: one counts the records for the date and sets the array length,
        /// and the other reads the records into that array.
        /// </summary>
        public List<AlraTo.Client.Entities.Log> GetLogsFromDate(
            String date)
        {
            CheckLockState();

            List<AlraTo.Client.Entities.Log> returnValue = new List<AlraTo.Client.Entities.Log>();

            LOG_DATA_INFO logDataInfo = new LOG_DATA_INFO();
            // Only logDataInfo.count is taken from this call; its return value is not checked. The
            // same struct is then passed by ref to the read call, which fills it again.
            UMXPrevLib.umxc_getLogCountFromDate(
                PrevHandle,
                IPAddress,
                LockUID,
                date,
                ref logDataInfo);
            // The array holds ten more slots than the count. Example: a count of 25 gives 35
            // slots.
            LOG_DATA[] logDatas = new LOG_DATA[logDataInfo.count + 10];

            int result = UMXPrevLib.umxc_getLogsFromDate(
                        PrevHandle,
                        IPAddress,
                        LockUID,
                        date,
                        logDatas,
                        ref logDataInfo);
            _lockingConnection.HandleException(result);
            for (int i = 0; i < logDataInfo.count; i++)
            {
                // Slots whose id is 0 or negative are left out, so the list can be shorter than
                // logDataInfo.count.
                if (logDatas[i].id > 0)
                {
                    returnValue.Add(ConvertLogClass(logDatas[i]));
                }
            }
            return returnValue;
        }

        /// <summary>
        /// Uses the same count-then-read steps as GetLogsFromDate, but over a from/to range.
        /// </summary>
        public List<AlraTo.Client.Entities.Log> GetLogsFromToDate(
            String from,
            String to)
        {
            CheckLockState();

            List<AlraTo.Client.Entities.Log> returnValue = new List<AlraTo.Client.Entities.Log>();

            LOG_DATA_INFO logDataInfo = new LOG_DATA_INFO();
            UMXPrevLib.umxc_getLogCountFromToDate(
                PrevHandle,
                IPAddress,
                LockUID,
                from,
                to,
                ref logDataInfo);
            LOG_DATA[] logDatas = new LOG_DATA[logDataInfo.count + 10];

            // In this native call, ref logDataInfo comes before the array, the reverse of the
            // order used in umxc_getLogsFromDate.
            int result = UMXPrevLib.umxc_getLogsFromToDate(
                        PrevHandle,
                        IPAddress,
                        LockUID,
                        from,
                        to,
                       ref logDataInfo,
                 logDatas);
            _lockingConnection.HandleException(result);
            for (int i = 0; i < logDataInfo.count; i++)
            {
                if (logDatas[i].id > 0)
                {

                    returnValue.Add(ConvertLogClass(logDatas[i]));
                }
            }
            return returnValue;
        }

        /// <summary>
        /// Sends the same type.ToString() name to both the count call and the read call, so the
        /// array is sized for the filtered set that is then read.
        /// </summary>
        public List<AlraTo.Client.Entities.Log> GetLogsFromToDate(
            LogEventType type,
            String from,
            String to)
        {
            CheckLockState();

            List<AlraTo.Client.Entities.Log> returnValue = new List<AlraTo.Client.Entities.Log>();

            LOG_DATA_INFO logDataInfo = new LOG_DATA_INFO();
            UMXPrevLib.umxc_getLogCountFromToDateForType(
                PrevHandle,
                IPAddress,
                LockUID,
                type.ToString(),
                from,
                to,
                ref logDataInfo);
            LOG_DATA[] logDatas = new LOG_DATA[logDataInfo.count + 10];

            int result = UMXPrevLib.umxc_getLogsFromToDateForType(
                        PrevHandle,
                        IPAddress,
                        LockUID,
                        type.ToString(),
                        from,
                        to,
                        ref logDataInfo,
                 logDatas);
            _lockingConnection.HandleException(result);
            for (int i = 0; i < logDataInfo.count; i++)
            {
                if (logDatas[i].id > 0)
                {
                    returnValue.Add(ConvertLogClass(logDatas[i]));
                }
            }
            return returnValue;
        }

        /// <summary>
        /// The native call returns only a result code, so there is no output to read.
        /// </summary>
        public void VacuumServiceLog()
        {
            CheckLockState();

            int result = UMXPrevLib.umxc_setVacuumServiceLog(
                PrevHandle,
                IPAddress,
                LockUID);
            _lockingConnection.HandleException(result);
        }

        public void DeleteLog(int id)
        {
            CheckLockState();

            // Deletes a single record by ID. Failures surface only through HandleException.
            int result = UMXPrevLib.umxc_deleteLogByID(
                PrevHandle,
                IPAddress,
                LockUID,
                id);
            _lockingConnection.HandleException(result);
        }

        public void DeleteLog(
            int fromId,
            int toId)
        {
            CheckLockState();

            // Passes fromId and toId through as given; no check that fromId is not greater than
            // toId is made here.
            int result = UMXPrevLib.umxc_deleteLogsFromTo(
                PrevHandle,
                IPAddress,
                LockUID,
                fromId,
                toId);
            _lockingConnection.HandleException(result);
        }

        public void DeleteAllLogs()
        {
            CheckLockState();

            // Deletes all stored logs with one native call.
            int result = UMXPrevLib.umxc_deleteLogs(
                PrevHandle,
                IPAddress,
                LockUID);
            _lockingConnection.HandleException(result);
        }

        /// <summary>
        /// Turns a pushed log record into events. Nothing is raised when no handler of any kind is
        /// subscribed, because this method returns early in that case.
        /// </summary>
        public void ReceivedLogData(LOG_DATA log)
        {
            if (onMatchLogHandler == null && onAccessEventLogHandler == null && onDeviceEventLogHandler == null)
            {
                return;
            }

            // This is an exact, case-sensitive comparison. Only "Recognition" produces access and
            // match events; every other eventType, including null, takes the device branch.
            if (log.eventType == "Recognition")
            {
                // AccessEventLog
                AccessEventLogEventArgs accessEventLogEventArgs = new AccessEventLogEventArgs();
                accessEventLogEventArgs.Type = LogEventType.Recognition;

                // With RoundtripKind, a trailing Z parses as Utc, an offset gives a Local time,
                // and no zone leaves Kind as Unspecified.
                accessEventLogEventArgs.Timestamp = DateTime.Parse(log.timestamp, null, System.Globalization.DateTimeStyles.RoundtripKind);
                accessEventLogEventArgs.Info = log.info;
                accessEventLogEventArgs.SubjectUID = log.userUUID;
                accessEventLogEventArgs.ResultInfo = log.additionalData;
                accessEventLogEventArgs.Image = UMXUtil.GetImage(log.imageData);

                // The checks run in the order Allowed, Denied, TimeOut. So text that contains both
                // "Allowed" and "Denied" maps to Allowed, and text matching none of them maps to
                // Unknown.
                if (log.additionalData.IndexOf("Allowed") >= 0)
                {
                    accessEventLogEventArgs.Result = AccessEventResult.Allowed;
                }
                else if (log.additionalData.IndexOf("Denied") >= 0)
                {
                    accessEventLogEventArgs.Result = AccessEventResult.Denied;
                }
                else if (log.additionalData.IndexOf("TimeOut") >= 0)
                {
                    accessEventLogEventArgs.Result = AccessEventResult.Timeout;
                }
                else
                {
                    accessEventLogEventArgs.Result = AccessEventResult.Unknown;
                }

                // The access handler runs before the match arguments are built. If that handler
                // throws, the match event is not raised.
                if (onAccessEventLogHandler != null)
                {
                    onAccessEventLogHandler(accessEventLogEventArgs);
                }

                // MatchingEventLog
                MatchLogEventArgs matchLogEventArgs = new MatchLogEventArgs();
                matchLogEventArgs.Timestamp = DateTime.Parse(log.timestamp, null, System.Globalization.DateTimeStyles.RoundtripKind);
                matchLogEventArgs.SubjectUID = log.userUUID;
                matchLogEventArgs.Info = log.info;
                matchLogEventArgs.Image = UMXUtil.GetImage(log.imageData);

                // Only the text before the first '/' decides the match type. The three ifs are not
                // chained with else, so a later hit overrides an earlier one: "Denied" beats
                // "Allowed", and "Unknown" beats both. If none match, Type keeps its default.
                String[] split = log.additionalData.Split('/');
                if (split[0].IndexOf("Allowed") >= 0)
                {
                    matchLogEventArgs.Type = MatchType.Allowed;
                }
                if (split[0].IndexOf("Denied") >= 0)
                {
                    matchLogEventArgs.Type = MatchType.Denied;
                }
                if (split[0].IndexOf("Unknown") >= 0)
                {
                    matchLogEventArgs.Type = MatchType.Unknown;
                    // Example: "Unknown/…" sets Type to Unknown and clears the subject, so no user
                    // is reported for that match.
                    matchLogEventArgs.SubjectUID = null;
                }
                if (onMatchLogHandler != null)
                {
                    onMatchLogHandler(matchLogEventArgs);
                }
            }
            else
            {
                // DeviceEventLog
                DeviceEventLogEventArgs deviceEventLogEventArgs = new DeviceEventLogEventArgs();

                deviceEventLogEventArgs.Timestamp = DateTime.Parse(log.timestamp, null, System.Globalization.DateTimeStyles.RoundtripKind);
                deviceEventLogEventArgs.SubjectUID = log.userUUID;
                deviceEventLogEventArgs.Info = log.info;
                deviceEventLogEventArgs.ResultInfo = log.additionalData;

                // Each case string matches a LogEventType member name. "Recognition" never reaches
                // this switch, and any other name maps to Unknown.
                switch (log.eventType)
                {
                    case "General":
                        deviceEventLogEventArgs.Type = LogEventType.General;
                        break;
                    case "InitInfo":
                        deviceEventLogEventArgs.Type = LogEventType.InitInfo;
                        break;
                    case "AccessControl":
                        deviceEventLogEventArgs.Type = LogEventType.AccessControl;
                        break;
                    case "Network":
                        deviceEventLogEventArgs.Type = LogEventType.Network;
                        break;
                    case "CardsData":
                        deviceEventLogEventArgs.Type = LogEventType.CardsData;
                        break;
                    case "CardsDataByPC":
                        deviceEventLogEventArgs.Type = LogEventType.CardsDataByPC;
                        break;
                    case "PCEnrollTimeOut":
                        deviceEventLogEventArgs.Type = LogEventType.PCEnrollTimeOut;
                        break;
                    case "UserData":
                        deviceEventLogEventArgs.Type = LogEventType.UserData;
                        break;
                    case "UserDataByPC":
                        deviceEventLogEventArgs.Type = LogEventType.UserDataByPC;
                        break;
                    default:
                        deviceEventLogEventArgs.Type = LogEventType.Unknown;
                        break;
                }
                // "Success" is checked before "Fail", so text that contains both gives Success.
                if (log.additionalData.IndexOf("Success") >= 0)
                {
                    deviceEventLogEventArgs.Result = DeviceEventResult.Success;
                }
                else if (log.additionalData.IndexOf("Fail") >= 0)
                {
                    deviceEventLogEventArgs.Result = DeviceEventResult.Fail;
                }
                else
                {
                    deviceEventLogEventArgs.Result = DeviceEventResult.Unknown;
                }

                if (onDeviceEventLogHandler != null)
                {
                    onDeviceEventLogHandler(deviceEventLogEventArgs);
                }
            }
        }

        /// <summary>
        /// Copies the LOG_DATA fields into a Log entity one to one. The timestamp is parsed only
        /// when id is positive, so slots with id 0 or below skip the parse and keep the default
        /// Timestamp.
        /// </summary>
        private AlraTo.Client.Entities.Log ConvertLogClass(LOG_DATA data)
        {
            AlraTo.Client.Entities.Log returnValue = new AlraTo.Client.Entities.Log();

            returnValue.LogUID = data.id;
            returnValue.EventType = data.eventType;
            if (returnValue.LogUID > 0)
            {
                returnValue.Timestamp = DateTime.Parse(data.timestamp, null, System.Globalization.DateTimeStyles.RoundtripKind);
            }
            returnValue.SubjectUID = data.userUUID;
            returnValue.Info = data.info;
            returnValue.AdditionalData = data.additionalData;
            // The image is decoded from base64 and loaded from a stream, then copied into a new
            // Bitmap. That copy stays usable after the using blocks dispose the stream and the
            // loaded image.
            if ((data.imageData != null) && (data.imageData.Length > 0))
            {
                byte[] bmpByteArray = System.Convert.FromBase64String(data.imageData);
                using (MemoryStream msBmp = new MemoryStream(bmpByteArray))
                {
                    using (Image streamImage = Image.FromStream(msBmp))
                    {
                        returnValue.MatchedFaceImage = new Bitmap(streamImage);
                    }
                }
            }
            return returnValue;
        }
    }
}
