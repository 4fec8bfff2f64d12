/*
 * Runs a polling loop on a BackgroundWorker thread that first drains the terminal's match records
 * and then reports log entries written since the previous pass, sleeping _timeInterval between
 * passes. Each match record is converted by ConvertMatchData, raised through MatchData and only
 * then deleted by its EncounterId. New log entries are found by comparing LogUIDs with the highest
 * one already reported, and are handed to RaiseLog. A LockStateException ends the loop, and any
 * other exception goes to Error before a retry five seconds later.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Threading;
using AlraTo.Client.Entities;
using AlraTo.Client.Enums;
using AlraTo.Client.Events;
using AlraTo.Client.Operators;
using AlraTo.Client.Packets;

namespace AlraTo.Client
{
    /// <summary>
    /// Polls the terminal (REST) for recognitions and new log entries until cancelled: each match
    /// record is raised as MatchData and then deleted on the device; each log entry newer than the
    /// last one seen is raised as AccessEventLog + MatchLog (recognitions) or DeviceEventLog.
    /// </summary>
    class MatchMonitorThread : BackgroundWorker
    {
        internal event Action<MatchDataEventArgs> MatchData;
        internal event Action<MatchLogEventArgs> MatchLog;
        internal event Action<AccessEventLogEventArgs> AccessEventLog;
        internal event Action<DeviceEventLogEventArgs> DeviceEventLog;
        /// <summary>
        /// Gets every exception of a pass except LockStateException, including exceptions thrown by
        /// handlers of the other events; the loop keeps going afterwards.
        /// </summary>
        internal event Action<Exception> Error;

        private MatchOperations _matchOperations;
        private LogOperations _logOperations;
        /// <summary>
        /// Milliseconds slept after each pass that completes; a pass that fails waits a fixed 5000
        /// ms instead.
        /// </summary>
        private int _timeInterval;

        internal MatchMonitorThread(MatchOperations matchOperations, LogOperations logOperations, int timeInterval)
        {
            _matchOperations = matchOperations;
            _logOperations = logOperations;
            _timeInterval = timeInterval;

            DoWork += _backgroundWorker_DoWork;
        }

        private void _backgroundWorker_DoWork(object sender, DoWorkEventArgs e)
        {
            var backgroundWorker = sender as BackgroundWorker;
            // -1 means no baseline yet. Example: the first pass sees latest LogUID 120 and only
            // records it; a later pass that sees 123 asks for entries 121 to 123 and stores 123.
            int lastLogId = -1;
            // Cancellation is only seen here, at the top of a pass, so a stop request waits for
            // the current pass and its sleep to finish.
            while (!backgroundWorker.CancellationPending)
            {
                try
                {
                    CommonCollectionResponseData<MatchData> matchData = _matchOperations.GetMatchData();
                    if (matchData != null && matchData.Items != null)
                    {
                        foreach (MatchData item in matchData.Items)
                        {
                            MatchData?.Invoke(ConvertMatchData(item));
                            // Deletion follows the Invoke, so if conversion or the handler throws,
                            // this record and the rest of the batch are not deleted in this pass,
                            // while records deleted earlier in the batch are already gone.
                            _matchOperations.DeleteMatchData(item.EncounterId);
                        }
                    }

                    Log latest = _logOperations.GetLatestLog();
                    // An empty log (null latest) counts as LogUID 0, so any entry written later
                    // with a UID above 0 is reported.
                    int latestId = latest != null ? latest.LogUID : 0;
                    if (lastLogId < 0)
                    {
                        // Only entries written after the monitor started are reported.
                        lastLogId = latestId;
                    }
                    else if (latestId > lastLogId)
                    {
                        // If the terminal's latest LogUID falls to or below lastLogId, for example
                        // after its log is cleared, nothing is raised and the baseline stays, so
                        // new entries are ignored until their IDs pass the old value.
                        foreach (Log log in _logOperations.GetLogs(lastLogId + 1, latestId))
                        {
                            RaiseLog(log);
                        }
                        // Moved only after every entry was raised; if RaiseLog or a handler throws
                        // midway, the next pass asks for the same range again, including entries
                        // already reported.
                        lastLogId = latestId;
                    }
                    Thread.Sleep(_timeInterval);
                }
                catch (LockStateException)
                {
                    // Lock loss stops the monitor: it returns without calling Error, and the
                    // worker completes as cancelled.
                    e.Cancel = true;
                    return;
                }
                catch (Exception ex)
                {
                    Error?.Invoke(ex);
                    // Fixed back-off independent of _timeInterval, so a terminal that keeps
                    // failing is tried about once every five seconds.
                    Thread.Sleep(5000);
                }
            }
            e.Result = false;
            e.Cancel = true;
        }

        /// <summary>
        /// The log entry as events, read as the native client reads pushed log records: only
        /// "Recognition" entries are access/match events, the result taken from the additional data.
        /// </summary>
        internal void RaiseLog(Log log)
        {
            // Substitutes an empty string so the IndexOf and Split calls below cannot throw on
            // null; ResultInfo still receives the raw, possibly null, value.
            string additionalData = log.AdditionalData ?? "";
            if (log.EventType == "Recognition")
            {
                AccessEventLogEventArgs access = new AccessEventLogEventArgs();
                access.Type = LogEventType.Recognition;
                access.Timestamp = log.Timestamp;
                access.Info = log.Info;
                access.SubjectUID = log.SubjectUID;
                access.ResultInfo = log.AdditionalData;
                access.Image = log.MatchedFaceImage;
                // Checked in this order with case-sensitive IndexOf over the whole text, so the
                // first keyword found wins; text with none of them gives Unknown.
                if (additionalData.IndexOf("Allowed") >= 0)
                    access.Result = AccessEventResult.Allowed;
                else if (additionalData.IndexOf("Denied") >= 0)
                    access.Result = AccessEventResult.Denied;
                else if (additionalData.IndexOf("TimeOut") >= 0)
                    access.Result = AccessEventResult.Timeout;
                else
                    access.Result = AccessEventResult.Unknown;
                AccessEventLog?.Invoke(access);

                MatchLogEventArgs match = new MatchLogEventArgs();
                match.Timestamp = log.Timestamp;
                match.SubjectUID = log.SubjectUID;
                match.Info = log.Info;
                match.Image = log.MatchedFaceImage;
                // MatchLog looks only at the text before the first '/', and its checks are
                // separate ifs, so a later keyword overrides an earlier one; with no keyword, Type
                // keeps its default value.
                string result = additionalData.Split('/')[0];
                if (result.IndexOf("Allowed") >= 0)
                    match.Type = MatchType.Allowed;
                if (result.IndexOf("Denied") >= 0)
                    match.Type = MatchType.Denied;
                if (result.IndexOf("Unknown") >= 0)
                {
                    match.Type = MatchType.Unknown;
                    // An unknown face is reported with no subject even when the log entry named
                    // one.
                    match.SubjectUID = null;
                }
                MatchLog?.Invoke(match);
            }
            else
            {
                DeviceEventLogEventArgs device = new DeviceEventLogEventArgs();
                device.Timestamp = log.Timestamp;
                device.SubjectUID = log.SubjectUID;
                device.Info = log.Info;
                device.ResultInfo = log.AdditionalData;
                // Enum.IsDefined with a string needs an exact, case-sensitive member name, so any
                // EventType that differs even in casing, or a null one, becomes
                // LogEventType.Unknown.
                device.Type = log.EventType != null && log.EventType != "Recognition" && Enum.IsDefined(typeof(LogEventType), log.EventType)
                    ? (LogEventType)Enum.Parse(typeof(LogEventType), log.EventType) : LogEventType.Unknown;
                DeviceEventLog?.Invoke(device);
            }
        }

        /// <summary>
        /// Each optional image is decoded from base64, and its quality metrics or face feature
        /// objects are built only when that image was present; a missing image leaves all of them
        /// null, while malformed base64 or timestamp text throws.
        /// </summary>
        internal static MatchDataEventArgs ConvertMatchData(MatchData matchData)
        {
            MatchDataEventArgs args = new MatchDataEventArgs();
            args.Completed = true;
            args.EncounterId = matchData.EncounterId;
            // DateTime.Parse follows the current culture and throws on an unparseable or null
            // timestamp, which fails the whole pass.
            args.Timestamp = DateTime.Parse(matchData.Timestamp);
            args.SerialNumber = matchData.SerialNumber;
            args.UUID = matchData.UUID;
            args.LogId = matchData.LogId;

            byte[] bytes;
            args.LeftEye = Decode(matchData.LeftEye, out bytes);
            args.LeftEye8bitBmpByteArray = bytes;
            if (bytes != null)
                args.LeftEyeImageQualityMetrics = new ImageQualityMetrics(matchData.LeftEyeUsableIrisArea, matchData.LeftEyeQualityScore, matchData.LeftEyeQualityOk);

            args.RightEye = Decode(matchData.RightEye, out bytes);
            args.RightEye8bitBmpByteArray = bytes;
            if (bytes != null)
                args.RightEyeImageQualityMetrics = new ImageQualityMetrics(matchData.RightEyeUsableIrisArea, matchData.RightEyeQualityScore, matchData.RightEyeQualityOk);

            args.IrisTemplate = new IrisTemplate(FromBase64(matchData.LeftEyeIrisTemplate), FromBase64(matchData.RightEyeIrisTemplate));

            args.IrisOffFace = Decode(matchData.IrisOffFace, out bytes);
            args.IrisOffFace24bitBmpByteArray = bytes;
            if (bytes != null)
            {
                args.IrisOffFaceFeatureInfo = new FaceFeatureInfo(matchData.IrisOffFaceEyeWidth, matchData.IrisOffFaceFeatureSize, matchData.IrisOffFaceFrontalFaceScore, matchData.IrisOffFaceLeftEyeX, matchData.IrisOffFaceRightEyeX, matchData.IrisOffFaceRoll, matchData.IrisOffFaceScore, matchData.IrisOffFaceLEDState);
                args.IrisOffFaceFeature = new FaceFeature(FromBase64(matchData.IrisOffFaceFeature));
            }

            args.FarOffFace = Decode(matchData.FarOffFace, out bytes);
            args.FarOffFace24bitBmpByteArray = bytes;
            if (bytes != null)
            {
                args.FarOffFaceFeatureInfo = new FaceFeatureInfo(matchData.FarOffFaceEyeWidth, matchData.FarOffFaceFeatureSize, matchData.FarOffFaceFrontalFaceScore, matchData.FarOffFaceLeftEyeX, matchData.FarOffFaceRightEyeX, matchData.FarOffFaceRoll, matchData.FarOffFaceScore, matchData.FarOffFaceLEDState);
                args.FarOffFaceFeature = new FaceFeature(FromBase64(matchData.FarOffFaceFeature));
            }

            args.FarOnFace = Decode(matchData.FarOnFace, out bytes);
            args.FarOnFace8bitBmpByteArray = bytes;
            if (bytes != null)
            {
                args.FarOnFaceFeatureInfo = new FaceFeatureInfo(matchData.FarOnFaceEyeWidth, matchData.FarOnFaceFeatureSize, matchData.FarOnFaceFrontalFaceScore, matchData.FarOnFaceLeftEyeX, matchData.FarOnFaceRightEyeX, matchData.FarOnFaceRoll, matchData.FarOnFaceScore, matchData.FarOnFaceLEDState);
                args.FarOnFaceFeature = new FaceFeature(FromBase64(matchData.FarOnFaceFeature));
            }

            args.NearOffFace = Decode(matchData.NearOffFace, out bytes);
            args.NearOffFace24bitBmpByteArray = bytes;
            if (bytes != null)
            {
                args.NearOffFaceFeatureInfo = new FaceFeatureInfo(matchData.NearOffFaceEyeWidth, matchData.NearOffFaceFeatureSize, matchData.NearOffFaceFrontalFaceScore, matchData.NearOffFaceLeftEyeX, matchData.NearOffFaceRightEyeX, matchData.NearOffFaceRoll, matchData.NearOffFaceScore, matchData.NearOffFaceLEDState);
                args.NearOffFaceFeature = new FaceFeature(FromBase64(matchData.NearOffFaceFeature));
            }

            args.NearOnFace = Decode(matchData.NearOnFace, out bytes);
            args.NearOnFace8bitBmpByteArray = bytes;
            if (bytes != null)
            {
                args.NearOnFaceFeatureInfo = new FaceFeatureInfo(matchData.NearOnFaceEyeWidth, matchData.NearOnFaceFeatureSize, matchData.NearOnFaceFrontalFaceScore, matchData.NearOnFaceLeftEyeX, matchData.NearOnFaceRightEyeX, matchData.NearOnFaceRoll, matchData.NearOnFaceScore, matchData.NearOnFaceLEDState);
                args.NearOnFaceFeature = new FaceFeature(FromBase64(matchData.NearOnFaceFeature));
            }

            return args;
        }

        private static byte[] FromBase64(string base64)
        {
            return string.IsNullOrEmpty(base64) ? null : Convert.FromBase64String(base64);
        }

        private static Image Decode(string base64, out byte[] bytes)
        {
            bytes = FromBase64(base64);
            if (bytes == null)
                return null;
            using (MemoryStream ms = new MemoryStream(bytes))
            {
                // The Bitmap copy is needed because an Image from Image.FromStream keeps reading
                // its stream; copying lets the MemoryStream be disposed when this block ends.
                return new Bitmap(Image.FromStream(ms));
            }
        }
    }
}
