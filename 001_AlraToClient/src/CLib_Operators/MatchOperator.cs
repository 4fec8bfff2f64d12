/*
 * Handles iris and face match results pushed from the device and raises onMatchData with them, and
 * switches the device's automatic match monitor through a native call. ReceivedMatchData reads
 * only the first MATCH_DATA in a collection. Each image field is read as a string through
 * UMXUtil.GetString, base64-decoded, and kept both as raw bytes and as an Image; its quality or
 * face-feature data is attached only when that image is present. CreateIrisTemplate and
 * CreateFaceFeature decode templates and features, and turn null or empty input into null byte
 * arrays.
 */
using System;
using System.Drawing;
using System.IO;
using AlraTo.Client.Entities;
using AlraTo.Client.Events;

namespace AlraTo.Client.CLib_Operators
{
    internal class MatchOperator : OperatorBase
    {
        public delegate void MatchDataEventHandler(MatchDataEventArgs matchDataEventArgs);

        /// <summary>
        /// This is the backing field behind the explicit accessors, so ReceivedMatchData can test
        /// it for null before doing any decoding.
        /// </summary>
        private MatchDataEventHandler onMatchDataHandler;
        public event MatchDataEventHandler onMatchData
        {
            add { onMatchDataHandler += value; }
            remove { onMatchDataHandler -= value; }
        }

        public MatchOperator(UMXCLockingConnection lockingConnection)
        {
            Init(lockingConnection);
        }

        /// <summary>
        /// Only a result of 1 returns true. Any other value returns false, and it is not passed to
        /// HandleException. Only PrevHandle is sent, without IPAddress or LockUID.
        /// </summary>
        public Boolean StartMatchMonitor(
            Boolean matchMonitor,
            int interval)
        {
            CheckLockState();

            int result = UMXPrevLib.umxc_autoMatchMonitor(PrevHandle,
                matchMonitor,
                interval);
            if (result == 1)
            {
                return true;
            }
            return false;
        }

        public void ReceivedMatchData(MATCH_DATA_COLLECTION matchDatas)
        {
            // Without a subscriber the method returns before any base64 decoding or image loading.
            if (onMatchDataHandler == null)
            {
                return;
            }

            // An empty collection raises nothing. Otherwise only match_datas[0] is used, and later
            // entries are not read.
            if (matchDatas.count == 0)
            {
                return;
            }

            MATCH_DATA matchData;
            matchData = matchDatas.match_datas[0];

            MatchDataEventArgs matchDataEventArgs;
            matchDataEventArgs = new MatchDataEventArgs();

            // Completed is set to true for every event raised here.
            matchDataEventArgs.Completed = true;

            matchDataEventArgs.EncounterId = matchData.encounterId;
            // This parse uses the current culture and no RoundtripKind, unlike the log timestamps
            // in LogOperator.
            matchDataEventArgs.Timestamp = DateTime.Parse(matchData.timestamp);
            matchDataEventArgs.SerialNumber = matchData.serialNumber;
            matchDataEventArgs.UUID = matchData.uuid;
            matchDataEventArgs.LogId = matchData.logId;

            // A null or empty string means this eye has no image, so LeftEye, its byte array and
            // its quality metrics stay unset.
            String leftEyeString = UMXUtil.GetString(matchData.leftEye);
            if (!String.IsNullOrEmpty(leftEyeString))
            {
                matchDataEventArgs.LeftEye8bitBmpByteArray = Convert.FromBase64String(leftEyeString);
                // Image.FromStream needs its stream open for the life of the image, so none of
                // these streams is disposed.
                matchDataEventArgs.LeftEye = Image.FromStream(new MemoryStream(matchDataEventArgs.LeftEye8bitBmpByteArray));
                matchDataEventArgs.LeftEyeImageQualityMetrics = new ImageQualityMetrics(
                    matchData.leftEyeUsableIrisArea,
                    matchData.leftEyeQualityScore,
                    matchData.leftEyeQualityOk);
            }

            String rightEyeString = UMXUtil.GetString(matchData.rightEye);
            if (!String.IsNullOrEmpty(rightEyeString))
            {
                matchDataEventArgs.RightEye8bitBmpByteArray = Convert.FromBase64String(rightEyeString);
                matchDataEventArgs.RightEye = Image.FromStream(new MemoryStream(matchDataEventArgs.RightEye8bitBmpByteArray));
                matchDataEventArgs.RightEyeImageQualityMetrics = new ImageQualityMetrics(
                    matchData.rightEyeUsableIrisArea,
                    matchData.rightEyeQualityScore,
                    matchData.rightEyeQualityOk);
            }

            // The template is built whether or not either eye string is present, so IrisTemplate
            // is never left unset, though its byte arrays may be null.
            matchDataEventArgs.IrisTemplate = CreateIrisTemplate(
                UMXUtil.GetString(matchData.leftEyeEnrollIrisTemplate),
                UMXUtil.GetString(matchData.rightEyeEnrollIrisTemplate));

            String irisOffFaceString = UMXUtil.GetString(matchData.irisOffFace);
            if (!String.IsNullOrEmpty(irisOffFaceString))
            {
                matchDataEventArgs.IrisOffFace24bitBmpByteArray = Convert.FromBase64String(irisOffFaceString);
                matchDataEventArgs.IrisOffFace = Image.FromStream(new MemoryStream(matchDataEventArgs.IrisOffFace24bitBmpByteArray));
            }

            // The four face blocks follow the same shape. The feature info and feature are set
            // only when the face image exists. An empty feature string still yields a FaceFeature,
            // with null bytes.
            String farOffFaceString = UMXUtil.GetString(matchData.farOffFace);
            if (!String.IsNullOrEmpty(farOffFaceString))
            {
                matchDataEventArgs.FarOffFace24bitBmpByteArray = Convert.FromBase64String(farOffFaceString);
                matchDataEventArgs.FarOffFace = Image.FromStream(new MemoryStream(matchDataEventArgs.FarOffFace24bitBmpByteArray));
                matchDataEventArgs.FarOffFaceFeatureInfo = new FaceFeatureInfo(
                    matchData.farOffFaceEyeWidth,
                    matchData.farOffFaceFeatureSize,
                    matchData.farOffFaceFrontalScore,
                    matchData.farOffFaceLeftEyeX,
                    matchData.farOffFaceRightEyeX,
                    matchData.farOffFaceRoll,
                    matchData.farOffFaceScore,
                    matchData.farOffFaceLEDState);
                matchDataEventArgs.FarOffFaceFeature = CreateFaceFeature(UMXUtil.GetString(matchData.farOffFaceFeature));
            }

            String farOnFaceString = UMXUtil.GetString(matchData.farOnFace);
            if (!String.IsNullOrEmpty(farOnFaceString))
            {
                matchDataEventArgs.FarOnFace8bitBmpByteArray = Convert.FromBase64String(farOnFaceString);
                matchDataEventArgs.FarOnFace = Image.FromStream(new MemoryStream(matchDataEventArgs.FarOnFace8bitBmpByteArray));
                matchDataEventArgs.FarOnFaceFeatureInfo = new FaceFeatureInfo(
                    matchData.farOnFaceEyeWidth,
                    matchData.farOnFaceFeatureSize,
                    matchData.farOnFaceFrontalScore,
                    matchData.farOnFaceLeftEyeX,
                    matchData.farOnFaceRightEyeX,
                    matchData.farOnFaceRoll,
                    matchData.farOnFaceScore,
                    matchData.farOnFaceLEDState);
                matchDataEventArgs.FarOnFaceFeature = CreateFaceFeature(UMXUtil.GetString(matchData.farOnFaceFeature));
            }

            String nearOffFaceString = UMXUtil.GetString(matchData.nearOffFace);
            if (!String.IsNullOrEmpty(nearOffFaceString))
            {
                matchDataEventArgs.NearOffFace24bitBmpByteArray = Convert.FromBase64String(nearOffFaceString);
                matchDataEventArgs.NearOffFace = Image.FromStream(new MemoryStream(matchDataEventArgs.NearOffFace24bitBmpByteArray));
                matchDataEventArgs.NearOffFaceFeatureInfo = new FaceFeatureInfo(
                    matchData.nearOffFaceEyeWidth,
                    matchData.nearOffFaceFeatureSize,
                    matchData.nearOffFaceFrontalScore,
                    matchData.nearOffFaceLeftEyeX,
                    matchData.nearOffFaceRightEyeX,
                    matchData.nearOffFaceRoll,
                    matchData.nearOffFaceScore,
                    matchData.nearOffFaceLEDState);
                matchDataEventArgs.NearOffFaceFeature = CreateFaceFeature(UMXUtil.GetString(matchData.nearOffFaceFeature));
            }

            String nearOnFaceString = UMXUtil.GetString(matchData.nearOnFace);
            if (!String.IsNullOrEmpty(nearOnFaceString))
            {
                matchDataEventArgs.NearOnFace8bitBmpByteArray = Convert.FromBase64String(nearOnFaceString);
                matchDataEventArgs.NearOnFace = Image.FromStream(new MemoryStream(matchDataEventArgs.NearOnFace8bitBmpByteArray));
                matchDataEventArgs.NearOnFaceFeatureInfo = new FaceFeatureInfo(
                    matchData.nearOnFaceEyeWidth,
                    matchData.nearOnFaceFeatureSize,
                    matchData.nearOnFaceFrontalScore,
                    matchData.nearOnFaceLeftEyeX,
                    matchData.nearOnFaceRightEyeX,
                    matchData.nearOnFaceRoll,
                    matchData.nearOnFaceScore,
                    matchData.nearOnFaceLEDState);
                matchDataEventArgs.NearOnFaceFeature = CreateFaceFeature(UMXUtil.GetString(matchData.nearOnFaceFeature));
            }

            // The handler is invoked on the thread that called ReceivedMatchData.
            onMatchDataHandler(matchDataEventArgs);
        }

        /// <summary>
        /// The two sides are decoded independently. Example: an empty left string and a valid right
        /// string give a null left array and decoded right bytes. A string that is not valid base64
        /// makes Convert.FromBase64String throw a FormatException.
        /// </summary>
        internal IrisTemplate CreateIrisTemplate(String leftEyeTemplateAsBase64,
            String rightEyeTemplateAsBase64)
        {
            byte[] leftEyeTemplate = null;
            if ((leftEyeTemplateAsBase64 != null) && (leftEyeTemplateAsBase64.Length > 0))
            {
                leftEyeTemplate = Convert.FromBase64String(leftEyeTemplateAsBase64);
            }

            byte[] rightEyeTemplate = null;
            if ((rightEyeTemplateAsBase64 != null) && (rightEyeTemplateAsBase64.Length > 0))
            {
                rightEyeTemplate = Convert.FromBase64String(rightEyeTemplateAsBase64);
            }
            return new IrisTemplate(leftEyeTemplate, rightEyeTemplate);
        }

        /// <summary>
        /// Null or empty input leads to new FaceFeature(null), not to a null result.
        /// </summary>
        internal FaceFeature CreateFaceFeature(String faceFeatureAsBase64)
        {
            byte[] faceFeature = null;
            if ((faceFeatureAsBase64 != null) && (faceFeatureAsBase64.Length > 0))
            {
                faceFeature = Convert.FromBase64String(faceFeatureAsBase64);
            }
            return new FaceFeature(faceFeature);
        }
    }
}
