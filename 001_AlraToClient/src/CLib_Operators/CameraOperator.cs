/*
 * Controls a networked camera through native UMXPrevLib calls, each made with the preview handle,
 * device address and lock UID that the operator holds. StartCapture reads the camera
 * configuration, refuses any mode other than Slave, sends the start request and, if a timeout is
 * given, starts a watchdog thread. That thread counts seconds while IsRunTimeout stays set, then
 * stops the capture and raises onCaptureTimedOut. Results arrive when outside code calls
 * ReceivedPrevData or one of the ReceivedBioData methods with native structs; these clear the
 * watchdog flag, build event arguments and raise onPreviewImage or onCaptureCompleted. The _isBusy
 * flag is set on a confirmed start and cleared on stop or when biometric data arrives.
 */
namespace AlraTo.Client.CLib_Operators
{
    using System;
    using System.Threading;
    using AlraTo.Client.Entities;
    using AlraTo.Client.Events;
    using AlraTo.Client.Enums;
    using AlraTo.Client.Exceptions;
    using System.Collections.Generic;
    using System.Drawing.Imaging;

    /// <summary>
    /// Operator for one camera; the constructor hands the locking connection to the base class
    /// through Init, and every native result code in this class is then passed to that connection's
    /// HandleException.
    /// </summary>
    internal class CameraOperator : OperatorBase
    {
        #region Event
        /// <summary>
        /// Raised once for each preview frame handed to ReceivedPrevData, on the thread that
        /// delivered the frame.
        /// </summary>
        public delegate void PreviewImageEventHandler(PreviewImageEventArgs previewImageEventArgs);
        public event PreviewImageEventHandler onPreviewImage;

        /// <summary>
        /// Raised by both ReceivedBioData methods; when the status is not 200 or the collection is
        /// empty, the arguments carry no CaptureData.
        /// </summary>
        public delegate void CaptureCompletedEventHandler(CaptureCompletedEventArgs captureCompletedEventArgs);
        public event CaptureCompletedEventHandler onCaptureCompleted;

        /// <summary>
        /// Raised only from the watchdog thread, after its StopCapture attempt, so handlers run on
        /// that thread and not on the caller's.
        /// </summary>
        public delegate void CaptureTimedOutEventHandler();
        public event CaptureTimedOutEventHandler onCaptureTimedOut;
        #endregion

        #region Public Properties
        /// <summary>
        /// Passed as the flip argument whenever an eye or face image is decoded from base64; the
        /// version 2 enrol templates are decoded with flip off regardless.
        /// </summary>
        public bool VerticalFlip;
        /// <summary>
        /// Copied into the control block only when StartCamera builds it, so a change takes effect
        /// on the next start; SetTCPPreviewMode does not read or update this field.
        /// </summary>
        public bool TCPPreviewMode; 

        /// <summary>
        /// When true, decoded byte arrays are stored on the capture result alongside any images.
        /// </summary>
        public bool RawData = true;
        /// <summary>
        /// When true, each decoded byte array is also turned into an image through
        /// UMXUtil.GetImage.
        /// </summary>
        public bool ImageData = true;

        /// <summary>
        /// Sent to the camera as yuvSub2 and used as the second decode argument for the iris-off
        /// face; FaceYUVSub2Mode plays the same role for the far-off and near-off faces, while the
        /// eyes and the "on" faces always pass false.
        /// </summary>
        public bool YUVSub2Mode = true;
        public bool FaceYUVSub2Mode = true;

        #endregion

        /// <summary>
        /// True only after a start response reports success with the status "Started camera";
        /// cleared by StopCamera and by both ReceivedBioData methods, and read by IsRunning.
        /// </summary>
        private bool _isBusy;
        /// <summary>
        /// Taken only by StartCapture, so two starts cannot interleave their configuration check,
        /// start request and watchdog setup; StopCapture does not take it.
        /// </summary>
        private object cameraLock = new object();

        #region Public Methods

        #region Constructor
        /// <summary>
        /// Initialize global variable
        /// </summary>
        /// <param name="lockingConnection">Locking connection agent</param>
        public CameraOperator(UMXCLockingConnection lockingConnection)
        {
            // Init stores the connection for later HandleException calls made by this class.
            Init(lockingConnection);
        }
        #endregion

        #region StartCapture
        /// <summary>
        /// Start capture
        /// </summary>
        /// <param name="faceMode">Face mode</param>
        /// <param name="glassesMode">Glasses mode</param>
        /// <param name="bothEyeMode">Both eye mode</param>
        /// <param name="eitherEyeMode">Either eye mode</param>
        /// <param name="faceFullResolution">Face full resolution</param>
        /// <param name="recogMode">Recognition mode</param>
        /// <param name="timeout">Timeout</param>
        public void StartCapture(bool faceMode = false, bool glassesMode = false, bool bothEyeMode = false, bool eitherEyeMode = false, bool faceFullResolution = false, bool recogMode = false, int timeout = -1)
        {
            // Checked before the lock is taken, so a failing lock check never waits on cameraLock.
            CheckLockState();
            lock (cameraLock)
            {
                try
                {
                    CAMERA_CONFIGURATION configInfo = new CAMERA_CONFIGURATION();
                    // The current configuration is fetched on every start, so a mode change on the
                    // device is seen before the camera is started.
                    int nResult = UMXPrevLib.umxc_getCameraConfig(PrevHandle, IPAddress, LockUID, ref configInfo);
                    _lockingConnection.HandleException(nResult);
                    CameraConfiguration camConfig = ConvertCameraConfigToClass(configInfo);
                    // The mode string is compared with the enum member's name via nameof, so the
                    // device must report exactly "Slave"; any other value throws
                    // InvalidCaptureModeException with the reported mode and nothing is sent to
                    // start the camera.
                    if (camConfig.Mode != nameof(CameraMode.Slave))
                    {
                        throw new InvalidCaptureModeException(camConfig.Mode);
                    }

                    // StartCamera repeats the lock check and may throw when the camera reports it
                    // is already started or its DB is full.
                    StartCamera(faceMode, glassesMode, bothEyeMode, eitherEyeMode, faceFullResolution, recogMode);

                    // Asynchronous Methods
                    if (timeout > 0)
                    {
                        // The timeout counts seconds of the watchdog loop; zero or the default -1
                        // starts no watchdog, so capture runs until stopped or data arrives. The
                        // flag is raised before the thread starts so its first loop check sees it
                        // set.
                        IsRunTimeout = true;
                        // The timeout is boxed into the thread's start argument and unboxed back
                        // to int inside Thread_TimeOutEvent.
                        TimeoutThread = new Thread(new ParameterizedThreadStart(Thread_TimeOutEvent));
                        TimeoutThread.Start(timeout);
                    }
                }
                catch
                {
                    // Rethrowing keeps the original exception and stack; the lock is released as
                    // the exception leaves the lock block.
                    throw;
                }
            }
        }
        #endregion

        #region StopCapture
        /// <summary>
        /// Stop capture
        /// </summary>
        public void StopCapture()
        {
            // Stopping also requires the lock check to pass, including when the watchdog thread
            // calls this method.
            CheckLockState();
            // Cancellation is cooperative: clearing IsRunTimeout makes the watchdog loop exit at
            // its next check, within about a second, and the thread is not joined, only its
            // reference dropped.
            if (TimeoutThread != null)
            {
                IsRunTimeout = false;
                TimeoutThread = null;
            }

            // The same Slave-mode check as StartCapture runs here, so a camera in any other mode
            // throws before the stop request is sent.
            CAMERA_CONFIGURATION configInfo = new CAMERA_CONFIGURATION();
            int nResult = UMXPrevLib.umxc_getCameraConfig(PrevHandle, IPAddress, LockUID, ref configInfo);
            _lockingConnection.HandleException(nResult);
            CameraConfiguration camConfig = ConvertCameraConfigToClass(configInfo);
            if (camConfig.Mode != nameof(CameraMode.Slave))
            {
                throw new InvalidCaptureModeException(camConfig.Mode);
            }
            // StopCamera clears the watchdog state again and marks the operator not busy once the
            // native stop result has been handled.
            StopCamera();
        }
        #endregion

        #region StartCamera
        /// <summary>
        /// Start capture
        /// </summary>
        /// <param name="face">Face mode</param>
        /// <param name="glasses">Glasses mode</param>
        /// <param name="bothEye">Both eye mode</param>
        /// <param name="eitherEye">Either eye mode</param>
        /// <param name="faceFullResolution">Face full resolution</param>
        /// <param name="recog">Recognition mode</param>
        private void StartCamera(bool face, bool glasses, bool bothEye, bool eitherEye, bool faceFullResolution, bool recog)
        {
            // The control block combines the per-call flags with the instance's YUV and TCP
            // preview settings at the moment of the call.
            CheckLockState();
            CAMERA_CONTROL_DATA ccd = new CAMERA_CONTROL_DATA();
            ccd.faceMode = face;
            ccd.glassesMode = glasses;
            ccd.bothEyeMode = bothEye;
            ccd.eitherEyeMode = eitherEye;
            ccd.faceFullResolution = faceFullResolution;
            ccd.recogMode = recog;
            ccd.yuvSub2 = YUVSub2Mode;
            ccd.faceYuvSub2 = FaceYUVSub2Mode;
            ccd.tcpPreviewMode = TCPPreviewMode;
            CAMERA_CONTROL_RESPONSE_DATA ccp = new CAMERA_CONTROL_RESPONSE_DATA();
            // The response struct is filled by the native call; its success flag and status text
            // decide what happens next.
            int nResult = UMXPrevLib.umxc_startCamera(PrevHandle, IPAddress, LockUID, ccd, ref ccp);
            _lockingConnection.HandleException(nResult);
            // The status bytes are turned into a string and compared against exact literals, so
            // any difference in wording or case matches none of the checks.
            string cameraSataus = UMXUtil.GetString(ccp.status);
            // Only the two listed failure statuses throw; any other response without "Started
            // camera" success returns normally and leaves _isBusy as it was.
            if (ccp.success == false && cameraSataus == "Already started")
            {
                throw new InvalidOperationException("Error starting camera. Already started.");
            }
            if (ccp.success == false && cameraSataus == "DB is full")
            {
                throw new InvalidOperationException("Error starting camera. DB is full.");
            }
            // The busy flag is raised only for this exact success status.
            if (ccp.success == true && cameraSataus == "Started camera")
            {
                _isBusy = true;
            }
        }
        #endregion

        #region StopCamera
        /// <summary>
        /// Stop capture
        /// </summary>
        private void StopCamera()
        {
            // The watchdog flag is cleared before the native stop so a stop requested by the
            // caller ends the pending timeout.
            CheckLockState();
            if (TimeoutThread != null)
            {
                IsRunTimeout = false;
                TimeoutThread = null;
            }
            int nResult = UMXPrevLib.umxc_stopCamera(PrevHandle, IPAddress, LockUID);
            _lockingConnection.HandleException(nResult);
            // Reached only if HandleException returns, so _isBusy stays set when the stop result
            // is not accepted.
            _isBusy = false;
        }
        #endregion

        /// <summary>
        /// Sends a reboot request to the device with the same handle, address and lock UID; the
        /// result code goes through HandleException.
        /// </summary>
        public void Reboot()
        {
            int nResult = UMXPrevLib.umxc_reboot(PrevHandle, IPAddress, LockUID);
            _lockingConnection.HandleException(nResult);
        }

        #region SetTCPPreviewMode
        /// <summary>
        /// Calls the native library with the preview handle only; a result of 1 maps to true and
        /// any other value to false.
        /// </summary>
        public bool SetTCPPreviewMode(bool on)
        {
            int nResult = UMXPrevLib.umxc_setTCPPreviewMode(PrevHandle, on);
            if (nResult == 1)
            {
                return true;
            }
            else
            {
                return false;
            }
        }
        #endregion

        /// <summary>
        /// Reports the busy flag described on _isBusy; it is not a query to the device.
        /// </summary>
        public bool IsRunning()
        {
            return _isBusy;
        }

        /// <summary>
        /// Sends a template to the camera for matching; the response is read back into a control
        /// block, and the listed failure statuses with success false throw
        /// InvalidOperationException while any other outcome returns normally.
        /// </summary>
        public void MatchTemplate(EnrolTemplate irisTemplate, string uuid, string name, string seqUid)
        {
            // Builds a subject record with fixed defaults and the templates copied into fixed-size
            // buffers.
            SUBJECT_DATA sd = ConvertToSubjectData(irisTemplate, uuid, name);

            CAMERA_CONTROL_DATA ccd = new CAMERA_CONTROL_DATA();
            int nResult = UMXPrevLib.umxc_matchTemplate(PrevHandle, IPAddress, LockUID, sd, ref ccd);

            _lockingConnection.HandleException(nResult);
            string cameraSataus = UMXUtil.GetString(ccd.status);
            if (ccd.success == false && cameraSataus == "Not launcher mode")
            {
                throw new InvalidOperationException("Error match template. Not launcher mode.");
            }
            if (ccd.success == false && cameraSataus == "blah blah")
            {
                throw new InvalidOperationException("Error match template. blah blah.");
            }
            if (ccd.success == false && cameraSataus == "blah blah 2")
            {
                throw new InvalidOperationException("Error match template. blah blah 2.");
            }
        }

        /// <summary>
        /// Turns one native preview frame into event arguments. The FaceImage text is either
        /// "info", "image" or an encoded image string, and after the branches below DataType is
        /// always "info" or "image".
        /// </summary>
        public void ReceivedPrevData(PREVIEW_DATA previewData)
        {
            PreviewImageEventArgs args = new PreviewImageEventArgs();
            args.FaceIrisCapture = new Preview();

            // DataType starts as the raw FaceImage text and is rewritten to "image" below when the
            // text itself held the picture.
            args.FaceIrisCapture.DataType = UMXUtil.GetString(previewData.FaceImage);
            args.FaceIrisCapture.LeftEye = UMXUtil.GetImage(UMXUtil.GetString(previewData.LeftEye));
            args.FaceIrisCapture.RightEye = UMXUtil.GetImage(UMXUtil.GetString(previewData.RightEye));
            // "info" frames carry no face picture; "image" frames carry the picture in the
            // unmanaged FaceRaw buffer; anything else is treated as an encoded picture string.
            if (args.FaceIrisCapture.DataType == "info")
            {
                args.FaceIrisCapture.FaceImage = null;
            }
            else if (args.FaceIrisCapture.DataType == "image")
            {
                // With a FaceRawSize of zero no bytes are copied and FaceImage stays unset for
                // this frame.
                if (previewData.FaceRawSize > 0)
                {
                    byte[] rawData = new byte[previewData.FaceRawSize];
                    // Copies FaceRawSize bytes from the unmanaged FaceRaw pointer into a managed
                    // array, so the image is built from managed memory.
                    System.Runtime.InteropServices.Marshal.Copy(previewData.FaceRaw, rawData, 0, previewData.FaceRawSize);
                    string byteData = UMXUtil.GetString(rawData);
                    args.FaceIrisCapture.FaceImage = UMXUtil.GetImage(rawData);
                }
            }
            else
            {
                args.FaceIrisCapture.FaceImage = UMXUtil.GetImage(args.FaceIrisCapture.DataType);
                args.FaceIrisCapture.DataType = "image";
            }
            // Eye geometry, distances, boundaries and the switch flag are passed through unchanged
            // from the native struct.
            args.FaceIrisCapture.AvgDistance = previewData.AvgDistance;
            args.FaceIrisCapture.LeftBoundary = previewData.LeftBoundary;
            args.FaceIrisCapture.RightBoundary = previewData.RightBoundary;
            args.FaceIrisCapture.LeftIrisCenterX = previewData.LeftIrisCenterX;
            args.FaceIrisCapture.RightIrisCenterX = previewData.RightIrisCenterX;
            args.FaceIrisCapture.LeftIrisCenterY = previewData.LeftIrisCenterY;
            args.FaceIrisCapture.RightIrisCenterY = previewData.RightIrisCenterY;
            args.FaceIrisCapture.LeftEyeCenterX = previewData.LeftEyeCenterX;
            args.FaceIrisCapture.RightEyeCenterX = previewData.RightEyeCenterX;
            args.FaceIrisCapture.LeftEyeCenterY = previewData.LeftEyeCenterY;
            args.FaceIrisCapture.RightEyeCenterY = previewData.RightEyeCenterY;
            args.FaceIrisCapture.LeftIrisRadius = previewData.LeftIrisRadius;
            args.FaceIrisCapture.RightIrisRadius = previewData.RightIrisRadius;
            args.FaceIrisCapture.LeftDistance = previewData.LeftDistance;
            args.FaceIrisCapture.RightDistance = previewData.RightDistance;
            args.FaceIrisCapture.SwitchFlag = previewData.SwitchFlag;
            // The event is raised synchronously, so a slow handler holds up the thread delivering
            // frames.
            if (onPreviewImage != null)
            {
                onPreviewImage(args);
            }
        }

        /// <summary>
        /// Handles a version 1 biometric result: it cancels the watchdog, converts the first record
        /// into a CaptureCompleted and raises onCaptureCompleted.
        /// </summary>
        public void ReceivedBioDataVer1(BIOMETRIC_DATA_VER1_COLLECTION bioDatas)
        {
            // Cancelling first means a result arriving near the deadline does not also produce a
            // timeout event once the loop next checks the flag.
            if (TimeoutThread != null)
            {
                IsRunTimeout = false;
                TimeoutThread = null;
            }
            CaptureCompletedEventArgs args = new CaptureCompletedEventArgs();
            CaptureCompleted capture = new CaptureCompleted();
            // Only a status of 200 with at least one record is converted, and only the record at
            // index 0 is read; any further records are ignored.
            if (bioDatas.StatusCode == 200 && bioDatas.Count != 0) // Status code from CRPC is OK.
            {
                var data = bioDatas.bio_datas[0];

                // LeftEye, RightEye
                capture.EncounterId = UMXUtil.GetString(data.encounterId);
                // RoundtripKind keeps a trailing "Z" or offset in the DateTimeKind; a string that
                // cannot be parsed throws FormatException out of this method before the event is
                // raised.
                capture.Timestamp = DateTime.Parse(UMXUtil.GetString(data.timestamp), null, System.Globalization.DateTimeStyles.RoundtripKind);
                capture.SerialNumber = UMXUtil.GetString(data.serialNumber);

                string leftEyeXml = UMXUtil.GetString(data.leftEye);
                if (!string.IsNullOrEmpty(leftEyeXml))
                {
                    // Eye images are decoded with the YUV argument false and the instance flip
                    // setting.
                    byte[] byteLeft = UMXUtil.GetByteFromBase64(leftEyeXml, false, VerticalFlip);
                    if (RawData)
                    {
                        capture.LeftEye8bitBmpByteArray = byteLeft;
                    }
                    if (ImageData)
                    {
                        capture.LeftEye = UMXUtil.GetImage(capture.LeftEye8bitBmpByteArray);
                    }
                    // Quality metrics and the duplicate UUID are filled whenever the eye data is
                    // present, regardless of RawData or ImageData.
                    capture.LeftEyeImageQualityMetrics = new ImageQualityMetrics(data.leftEyeUsableIrisArea, data.leftEyeQualityScore, (bool)data.leftEyeQualityOk);
                    capture.LeftEyeDuplicateUUID = UMXUtil.GetString(data.leftEyeDuplicateUUID);
                }
                string rightEyeXml = UMXUtil.GetString(data.rightEye);
                if (!string.IsNullOrEmpty(rightEyeXml))
                {
                    byte[] byteRight = UMXUtil.GetByteFromBase64(rightEyeXml, false, VerticalFlip);
                    if (RawData)
                    {
                        capture.RightEye8bitBmpByteArray = byteRight;
                    }
                    if (ImageData)
                    {
                        capture.RightEye = UMXUtil.GetImage(byteRight);
                    }
                    capture.RightEyeImageQualityMetrics = new ImageQualityMetrics(data.rightEyeUsableIrisArea, data.rightEyeQualityScore, (bool)data.rightEyeQualityOk);
                    capture.RightEyeDuplicateUUID = UMXUtil.GetString(data.rightEyeDuplicateUUID);
                }
                // Binary Data
                capture.EnrolTemplate = new EnrolTemplate(data.leftEyeEnrolTemplate, data.rightEyeEnrolTemplate);
                // IrisOffFace, FarOffFace, FarOnFace, NearOffFace, NearOnFace
                string irisOffXml = UMXUtil.GetString(data.irisOffFace);
                if (!string.IsNullOrEmpty(irisOffXml))
                {
                    // The iris-off face uses YUVSub2Mode, unlike the far-off and near-off faces,
                    // which use FaceYUVSub2Mode.
                    var irisOffByte = UMXUtil.GetByteFromBase64(irisOffXml, YUVSub2Mode, VerticalFlip);
                    if (RawData)
                    {
                        capture.IrisOffFace24bitBmpByteArray = irisOffByte;
                    }
                    if (ImageData)
                    {
                        capture.IrisOffFace = UMXUtil.GetImage(irisOffByte);
                    }
                }
                string farOffXml = UMXUtil.GetString(data.farOffFace);
                if (!string.IsNullOrEmpty(farOffXml))
                {
                    var farOffByte = UMXUtil.GetByteFromBase64(farOffXml, FaceYUVSub2Mode, VerticalFlip);
                    // A null decode ends the method at once: the busy flag is not cleared, no
                    // event is raised and the partly filled capture is dropped.
                    if (farOffByte == null)
                    {
                        return;
                    }
                    if (RawData)
                    {
                        capture.FarOffFace24bitBmpByteArray = farOffByte;
                    }
                    if (ImageData)
                    {
                        capture.FarOffFace = UMXUtil.GetImage(farOffByte);
                    }
                    // Feature info collects eye width, feature size, frontal score, eye X
                    // positions, roll, score and LED state for this face.
                    capture.FarOffFaceFeatureInfo = new FaceFeatureInfo(data.farOffFaceEyeWidth, data.farOffFaceFeatureSize, data.farOffFaceFrontalScore, data.farOffFaceLeftEyeX, data.farOffFaceRightEyeX, data.farOffFaceRoll, data.farOffFaceScore, data.farOffFaceLEDState);
                    capture.EnrolFarOffFaceFeature = new EnrolFaceFeature(data.farOffFaceFeature);
                    capture.FarOffFaceDuplicateUUID = UMXUtil.GetString(data.farOffFaceDuplicateUUID);
                }
                string farOnXml = UMXUtil.GetString(data.farOnFace);
                if (!string.IsNullOrEmpty(farOnXml))
                {
                    var farOnByte = UMXUtil.GetByteFromBase64(farOnXml, false, VerticalFlip);
                    if (farOnByte == null)
                    {
                        return;
                    }
                    if (RawData)
                    {
                        capture.FarOnFace8bitBmpByteArray = farOnByte;
                    }
                    if (ImageData)
                    {
                        capture.FarOnFace = UMXUtil.GetImage(farOnByte);
                    }
                    capture.FarOnFaceFeatureInfo = new FaceFeatureInfo(data.farOnFaceEyeWidth, data.farOnFaceFeatureSize, data.farOnFaceFrontalScore, data.farOnFaceLeftEyeX, data.farOnFaceRightEyeX, data.farOnFaceRoll, data.farOnFaceScore, data.farOnFaceLEDState);
                    capture.EnrolFarOnFaceFeature = new EnrolFaceFeature(data.farOnFaceFeature);
                    capture.FarOnFaceDuplicateUUID = UMXUtil.GetString(data.farOnFaceDuplicateUUID);
                }
                string nearOffXml = UMXUtil.GetString(data.nearOffFace);
                if (!string.IsNullOrEmpty(nearOffXml))
                {
                    var nearOffByte = UMXUtil.GetByteFromBase64(nearOffXml, FaceYUVSub2Mode, VerticalFlip);
                    if (nearOffByte == null)
                    {
                        return;
                    }
                    if (RawData)
                    {
                        capture.NearOffFace24bitBmpByteArray = nearOffByte;
                    }
                    if (ImageData)
                    {
                        capture.NearOffFace = UMXUtil.GetImage(nearOffByte);
                    }
                    capture.NearOffFaceFeatureInfo = new FaceFeatureInfo(data.nearOffFaceEyeWidth, data.nearOffFaceFeatureSize, data.nearOffFaceFrontalScore, data.nearOffFaceLeftEyeX, data.nearOffFaceRightEyeX, data.nearOffFaceRoll, data.nearOffFaceScore, data.nearOffFaceLEDState);
                    capture.EnrolNearOffFaceFeature = new EnrolFaceFeature(data.nearOffFaceFeature);
                    capture.NearOffFaceDuplicateUUID = UMXUtil.GetString(data.nearOffFaceDuplicateUUID);
                }
                string nearOnXml = UMXUtil.GetString(data.nearOnFace);
                if (!string.IsNullOrEmpty(nearOnXml))
                {
                    var nearOnByte = UMXUtil.GetByteFromBase64(nearOnXml, false, VerticalFlip);
                    if (nearOnByte == null)
                    {
                        return;
                    }
                    if (RawData)
                    {
                        capture.NearOnFace8bitBmpByteArray = nearOnByte;
                    }
                    if (ImageData)
                    {
                        capture.NearOnFace = UMXUtil.GetImage(nearOnByte);
                    }
                    capture.NearOnFaceFeatureInfo = new FaceFeatureInfo(data.nearOnFaceEyeWidth, data.nearOnFaceFeatureSize, data.nearOnFaceFrontalScore, data.nearOnFaceLeftEyeX, data.nearOnFaceRightEyeX, data.nearOnFaceRoll, data.nearOnFaceScore, data.nearOnFaceLEDState);
                    capture.EnrolNearOnFaceFeature = new EnrolFaceFeature(data.nearOnFaceFeature);
                    capture.NearOnFaceDuplicateUUID = UMXUtil.GetString(data.nearOnFaceDuplicateUUID);
                }
                // Completed is set only on this path, together with CaptureData.
                capture.ErrorMessage = UMXUtil.GetString(data.errorMessage);
                capture.RecordVersion = data.recordVersion;
                capture.Completed = true;
                args.CaptureData = capture;
            }
            // The busy flag is cleared before the event, so handlers already see IsRunning return
            // false.
            _isBusy = false;
            if (onCaptureCompleted != null)
            {
                onCaptureCompleted(args);
            }
        }

        /// <summary>
        /// Handles a version 2 result the same way as version 1, except that the enrol templates
        /// arrive as base64 text and are decoded with both flags off, and the smKey field is copied
        /// to ServerMatchingKey.
        /// </summary>
        public void ReceivedBioDataVer2(BIOMETRIC_DATA_VER2_COLLECTION bioDatas)
        {
            if (TimeoutThread != null)
            {
                IsRunTimeout = false;
                TimeoutThread = null;
            }
            CaptureCompletedEventArgs args = new CaptureCompletedEventArgs();
            CaptureCompleted capture = new CaptureCompleted();
            if (bioDatas.StatusCode == 200 && bioDatas.Count != 0) // Status code from CRPC is OK.
            {
                var data = bioDatas.bio_datas[0];

                // LeftEye, RightEye
                capture.EncounterId = UMXUtil.GetString(data.encounterId);
                // Parsed the same way as in version 1; a malformed timestamp throws before the
                // event is raised.
                capture.Timestamp = DateTime.Parse(UMXUtil.GetString(data.timestamp), null, System.Globalization.DateTimeStyles.RoundtripKind);
                capture.SerialNumber = UMXUtil.GetString(data.serialNumber);

                string leftEyeXml = UMXUtil.GetString(data.leftEye);
                if (!string.IsNullOrEmpty(leftEyeXml))
                {
                    byte[] byteLeft = UMXUtil.GetByteFromBase64(leftEyeXml, false, VerticalFlip);
                    if (RawData)
                    {
                        capture.LeftEye8bitBmpByteArray = byteLeft;
                    }
                    if (ImageData)
                    {
                        capture.LeftEye = UMXUtil.GetImage(capture.LeftEye8bitBmpByteArray);
                    }
                    capture.LeftEyeImageQualityMetrics = new ImageQualityMetrics(data.leftEyeUsableIrisArea, data.leftEyeQualityScore, (bool)data.leftEyeQualityOk);
                    capture.LeftEyeDuplicateUUID = UMXUtil.GetString(data.leftEyeDuplicateUUID);
                }
                string rightEyeXml = UMXUtil.GetString(data.rightEye);
                if (!string.IsNullOrEmpty(rightEyeXml))
                {
                    byte[] byteRight = UMXUtil.GetByteFromBase64(rightEyeXml, false, VerticalFlip);
                    if (RawData)
                    {
                        capture.RightEye8bitBmpByteArray = byteRight;
                    }
                    if (ImageData)
                    {
                        capture.RightEye = UMXUtil.GetImage(byteRight);
                    }
                    capture.RightEyeImageQualityMetrics = new ImageQualityMetrics(data.rightEyeUsableIrisArea, data.rightEyeQualityScore, (bool)data.rightEyeQualityOk);
                    capture.RightEyeDuplicateUUID = UMXUtil.GetString(data.rightEyeDuplicateUUID);
                }
                // Binary Data
                capture.EnrolTemplate = new EnrolTemplate(UMXUtil.GetByteFromBase64(UMXUtil.GetString(data.leftEyeEnrolTemplate), false, false), UMXUtil.GetByteFromBase64(UMXUtil.GetString(data.rightEyeEnrolTemplate), false, false));
                // IrisOffFace, FarOffFace, FarOnFace, NearOffFace, NearOnFace
                string irisOffXml = UMXUtil.GetString(data.irisOffFace);
                // Decoded with YUVSub2Mode, as in version 1.
                if (!string.IsNullOrEmpty(irisOffXml))
                {
                    var irisOffByte = UMXUtil.GetByteFromBase64(irisOffXml, YUVSub2Mode, VerticalFlip);
                    if (RawData)
                    {
                        capture.IrisOffFace24bitBmpByteArray = irisOffByte;
                    }
                    if (ImageData)
                    {
                        capture.IrisOffFace = UMXUtil.GetImage(irisOffByte);
                    }
                }
                string farOffXml = UMXUtil.GetString(data.farOffFace);
                if (!string.IsNullOrEmpty(farOffXml))
                {
                    var farOffByte = UMXUtil.GetByteFromBase64(farOffXml, FaceYUVSub2Mode, VerticalFlip);
                    // As in version 1, a null decode returns without clearing the busy flag or
                    // raising the event.
                    if (farOffByte == null)
                    {
                        return;
                    }
                    if (RawData)
                    {
                        capture.FarOffFace24bitBmpByteArray = farOffByte;
                    }
                    if (ImageData)
                    {
                        capture.FarOffFace = UMXUtil.GetImage(farOffByte);
                    }
                    capture.FarOffFaceFeatureInfo = new FaceFeatureInfo(data.farOffFaceEyeWidth, data.farOffFaceFeatureSize, data.farOffFaceFrontalScore, data.farOffFaceLeftEyeX, data.farOffFaceRightEyeX, data.farOffFaceRoll, data.farOffFaceScore, data.farOffFaceLEDState);
                    capture.EnrolFarOffFaceFeature = new EnrolFaceFeature(data.farOffFaceFeature);
                    capture.FarOffFaceDuplicateUUID = UMXUtil.GetString(data.farOffFaceDuplicateUUID);
                }
                string farOnXml = UMXUtil.GetString(data.farOnFace);
                if (!string.IsNullOrEmpty(farOnXml))
                {
                    var farOnByte = UMXUtil.GetByteFromBase64(farOnXml, false, VerticalFlip);
                    if (farOnByte == null)
                    {
                        return;
                    }
                    if (RawData)
                    {
                        capture.FarOnFace8bitBmpByteArray = farOnByte;
                    }
                    if (ImageData)
                    {
                        capture.FarOnFace = UMXUtil.GetImage(farOnByte);
                    }
                    capture.FarOnFaceFeatureInfo = new FaceFeatureInfo(data.farOnFaceEyeWidth, data.farOnFaceFeatureSize, data.farOnFaceFrontalScore, data.farOnFaceLeftEyeX, data.farOnFaceRightEyeX, data.farOnFaceRoll, data.farOnFaceScore, data.farOnFaceLEDState);
                    capture.EnrolFarOnFaceFeature = new EnrolFaceFeature(data.farOnFaceFeature);
                    capture.FarOnFaceDuplicateUUID = UMXUtil.GetString(data.farOnFaceDuplicateUUID);
                }
                string nearOffXml = UMXUtil.GetString(data.nearOffFace);
                if (!string.IsNullOrEmpty(nearOffXml))
                {
                    var nearOffByte = UMXUtil.GetByteFromBase64(nearOffXml, FaceYUVSub2Mode, VerticalFlip);
                    if (nearOffByte == null)
                    {
                        return;
                    }
                    if (RawData)
                    {
                        capture.NearOffFace24bitBmpByteArray = nearOffByte;
                    }
                    if (ImageData)
                    {
                        capture.NearOffFace = UMXUtil.GetImage(nearOffByte);
                    }
                    capture.NearOffFaceFeatureInfo = new FaceFeatureInfo(data.nearOffFaceEyeWidth, data.nearOffFaceFeatureSize, data.nearOffFaceFrontalScore, data.nearOffFaceLeftEyeX, data.nearOffFaceRightEyeX, data.nearOffFaceRoll, data.nearOffFaceScore, data.nearOffFaceLEDState);
                    capture.EnrolNearOffFaceFeature = new EnrolFaceFeature(data.nearOffFaceFeature);
                    capture.NearOffFaceDuplicateUUID = UMXUtil.GetString(data.nearOffFaceDuplicateUUID);
                }
                string nearOnXml = UMXUtil.GetString(data.nearOnFace);
                if (!string.IsNullOrEmpty(nearOnXml))
                {
                    var nearOnByte = UMXUtil.GetByteFromBase64(nearOnXml, false, VerticalFlip);
                    if (nearOnByte == null)
                    {
                        return;
                    }
                    if (RawData)
                    {
                        capture.NearOnFace8bitBmpByteArray = nearOnByte;
                    }
                    if (ImageData)
                    {
                        capture.NearOnFace = UMXUtil.GetImage(nearOnByte);
                    }
                    capture.NearOnFaceFeatureInfo = new FaceFeatureInfo(data.nearOnFaceEyeWidth, data.nearOnFaceFeatureSize, data.nearOnFaceFrontalScore, data.nearOnFaceLeftEyeX, data.nearOnFaceRightEyeX, data.nearOnFaceRoll, data.nearOnFaceScore, data.nearOnFaceLEDState);
                    capture.EnrolNearOnFaceFeature = new EnrolFaceFeature(data.nearOnFaceFeature);
                    capture.NearOnFaceDuplicateUUID = UMXUtil.GetString(data.nearOnFaceDuplicateUUID);
                }
                capture.ErrorMessage = UMXUtil.GetString(data.errorMessage);
                capture.RecordVersion = data.recordVersion;
                // The smKey text is present only in version 2 records.
                capture.ServerMatchingKey = UMXUtil.GetString(data.smKey);
                capture.Completed = true;
                args.CaptureData = capture;
            }
            _isBusy = false;
            if (onCaptureCompleted != null)
            {
                onCaptureCompleted(args);
            }
        }
        #endregion

        #region Private Methods
        /// <summary>
        /// Convert EnrolTemplate entity to SUBJECT_DATA.
        /// </summary>
        /// <param name="irisTemplate">EnrolTemplate entity.</param>
        /// <param name="uuid">User UUID</param>
        /// <param name="name">User name</param>
        /// <returns>SUBJECT_DATA object.</returns>
        private SUBJECT_DATA ConvertToSubjectData(EnrolTemplate irisTemplate, string uuid, string name)
        {
            // Access is allowed, the first name is left empty and the name argument goes into
            // lastName; the record version is 1 and the three wiegand numbers are -1.
            SUBJECT_DATA subData = new SUBJECT_DATA();
            subData.accessAllowed = true;
            subData.userUUID = uuid;
            subData.firstName = "";
            subData.lastName = name;
            subData.recordVersion = 1;
            subData.wiegandFacility = -1;
            subData.wiegandSite = -1;
            subData.wiegandCode = -1;
            subData.wiegandCustom = "";
            subData.matchUntil = "";
            // Both template buffers are fixed at 4097 bytes. A 1024-byte left template fills bytes
            // 0 to 1023 and the rest stay zero; a source longer than the buffer makes BlockCopy
            // throw ArgumentException.
            subData.leftTemplate = new byte[4097];
            subData.rightTemplate = new byte[4097];

            // A null template object or a null eye template leaves that buffer all zero.
            if (irisTemplate != null)
            {
                if (irisTemplate.LeftEyeTemplate != null)
                {
                    System.Buffer.BlockCopy(irisTemplate.LeftEyeTemplate, 0, subData.leftTemplate, 0, irisTemplate.LeftEyeTemplate.Length);
                }
                if (irisTemplate.RightEyeTemplate != null)
                {
                    System.Buffer.BlockCopy(irisTemplate.RightEyeTemplate, 0, subData.rightTemplate, 0, irisTemplate.RightEyeTemplate.Length);
                }
            }
            subData.leftImagePath = "";
            subData.rightImagePath = "";
            subData.insertTime = "";
            subData.updateTime = "";
            // Guid.ToString() gives 36 characters in the default format; Remove(33) keeps the
            // first 33, so each call gets a new 33-character sequence id.
            subData.seqUID = System.Guid.NewGuid().ToString().Remove(33);
            return subData;
        }

        /// <summary>
        /// Watchdog loop run on its own thread: it counts one-second sleeps while IsRunTimeout
        /// stays set and, once the count passes the timeout, stops the capture and raises
        /// onCaptureTimedOut.
        /// </summary>
        private void Thread_TimeOutEvent(object timeout)
        {
            int iCount = 0;
            int nTimeOut = (int)timeout;
            while (IsRunTimeout)
            {
                // The check runs before the increment, so with a timeout of 5 the checks at counts
                // 0 to 5 fail and the one after the sixth sleep, at count 6, fires, about six
                // seconds in.
                if (iCount > nTimeOut)
                {
                    try
                    {
                        // StopCapture failures are swallowed so the timeout event is still raised;
                        // when it succeeds it also clears IsRunTimeout and the thread reference.
                        StopCapture();
                    }
                    catch (Exception)
                    {
                    }
                    if (onCaptureTimedOut != null)
                    {
                        onCaptureTimedOut();
                    }
                    // Returning ends the thread after one timeout; a new capture needs a new
                    // watchdog.
                    return;
                }
                iCount++;
                Thread.Sleep(1000);
            }
        }

        /// <summary>
        /// Copies the native configuration into a CameraConfiguration, turning byte fields into
        /// strings; Mode is the value the Slave check reads.
        /// </summary>
        private CameraConfiguration ConvertCameraConfigToClass(CAMERA_CONFIGURATION data)
        {
            CameraConfiguration entity = new CameraConfiguration();
            entity.ID = data.id;
            entity.SerialNumber = UMXUtil.GetString(data.serialNum);
            entity.Mode = UMXUtil.GetString(data.cameraMode);
            entity.AudioEnabled = data.audioEnabled;
            entity.Success = data.success;
            entity.Status = UMXUtil.GetString(data.status);
            return entity;
        }
        #endregion

        #region public methods
        /// <summary>
        /// The time string is passed to the device unchanged; this method does not check its
        /// format.
        /// </summary>
        public void SetDeviceTime(string time)
        {
            CheckLockState();

            int nResult = UMXPrevLib.umxc_setDeviceTime(PrevHandle, IPAddress, LockUID, time);

            _lockingConnection.HandleException(nResult);
        }
        #endregion

        /// <summary>
        /// Adds nothing to the base cleanup; a running capture has to be stopped separately through
        /// StopCapture.
        /// </summary>
        public override void Destroy()
        {
            base.Destroy();
        }
    }
}
