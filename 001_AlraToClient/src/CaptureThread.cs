/*
 * Runs a device capture session on a BackgroundWorker thread. The DoWork loop wakes about every 10
 * ms and pushes live preview frames to PreviewImageEvent. On every fifth pass it also polls the
 * device for a finished biometric record. The first record found is decoded from base64 into BMP
 * byte arrays and Images, with metrics, face features and enrol templates, into a
 * CaptureCompletedEventArgs read through the property of that name, and every returned record is
 * then deleted from the device. A retry counter shared by both polls turns the third failure in a
 * row into an exception, while a timeout raises TimeOutEvent once and polling goes on until
 * cancellation.
 */
using System;
using System.Threading;
using System.ComponentModel;
using AlraTo.Client.Packets;
using AlraTo.Client.Entities;
using AlraTo.Client.Events;
using System.Drawing;
using System.IO;
using System.Diagnostics;
using AlraTo.Client.Operators;



namespace AlraTo.Client
{
    internal class CaptureThread : BackgroundWorker
    {
        #region - Preview Image EventHandler -

        /// <summary>
        /// Handlers are called on the worker thread running DoWork, not on the thread that started
        /// the worker, so UI subscribers must marshal back themselves.
        /// </summary>
        internal delegate void PreviewImageEventHandler(PreviewImageEventArgs previewImageEventArgs);
        PreviewImageEventHandler PreviewImageEventHandlers;
        internal event PreviewImageEventHandler PreviewImageEvent
        {
            // Adding and removing lock this instance so concurrent subscriptions do not lose a
            // handler; raising the event in DoWork does not take the lock.
            add { lock (this) PreviewImageEventHandlers += value; }
            remove { lock (this) PreviewImageEventHandlers -= value; }
        }

        /// <summary>
        /// Raised at most once per run, from the worker thread, when the timeout given as the
        /// worker argument has passed.
        /// </summary>
        internal delegate void TimeOutEventHandler();
        TimeOutEventHandler TimeOutEventHandlers;
        internal event TimeOutEventHandler TimeOutEvent
        {
            add { lock (this) TimeOutEventHandlers += value; }
            remove { lock (this) TimeOutEventHandlers -= value; }
        }

        #endregion

        /// <summary>
        /// Shared by the biometric poll and the preview poll: each failure adds one, an empty
        /// biometric reply or a successful preview call resets it to zero, and a failure seen while
        /// it is already 2 ends the run with an exception.
        /// </summary>
        private int _retryCount = 0;

        public bool _verticalFlip = false;

        /// <summary>
        /// Switches read during a run: _rawData keeps the BMP byte arrays, _imageData also builds
        /// Image objects from them, and _previewData turns preview polling on for every pass.
        /// </summary>
        public bool _rawData = true, _imageData = true, _previewData = true;

        /// <summary>
        /// The constructor does not set this; the owner must assign it before starting, because the
        /// loop calls GetPreviewData on it and processBiometricData reads its YUVSub2Mode and
        /// FaceYUVSub2Mode flags.
        /// </summary>
        public CameraOperations _cameraOperations;
        private BiometricOperations _biometricOperations;
        private DeviceInfoOperations _deviceInfoOperations;
        /// <summary>
        /// Replaced by a new object for each processed record; a run that ends without a record
        /// leaves the previous run's object in place.
        /// </summary>
        private CaptureCompletedEventArgs _captureCompletedEventArgs;

        /// <summary>
        /// If true when a record arrives, the record is not decoded and Result is false, but it is
        /// still deleted from the device.
        /// </summary>
        public bool IsManualStopCapture { get; set; }

        internal CaptureThread(BiometricOperations biometricOperations, DeviceInfoOperations deviceInfoOperations)
        {
            _biometricOperations = biometricOperations;
            _deviceInfoOperations = deviceInfoOperations;

            // The handler is attached once, so every RunWorkerAsync call reruns the same loop over
            // the same fields, including whatever _retryCount was left at.
            this.DoWork += new DoWorkEventHandler(_backgroundWorker_DoWork);
        }

        private void _backgroundWorker_DoWork(object sender, DoWorkEventArgs e)
        {
            // Evaluated once per run, before polling starts, and chooses which of the two
            // biometric queries the loop uses.
            bool mode = checkAppVersion();

            BackgroundWorker worker = sender as BackgroundWorker;
            // e.Argument must be a boxed int in seconds; zero or a negative value turns the
            // timeout check off.
            int timeout = (int)e.Argument;
            TimeSpan timeLimit = TimeSpan.FromSeconds(timeout);
            Stopwatch timer = Stopwatch.StartNew();
            int sleepTime = 10;
            // Countdown in loop passes: 50 / 10 = 5, so the biometric query runs on every fifth
            // pass, roughly every 50 ms plus the time spent in device calls.
            int biometricSleepTime = 50 / sleepTime;
            int timeoutIndex = 0;

            while (!worker.CancellationPending)
            {
                if (--biometricSleepTime == 0)
                {
                    biometricSleepTime = 50 / sleepTime;

                    try
                    {
                        CommonCollectionResponseData<BiometricData> collectionResponseData = null;
                        if (mode)
                        {
                            collectionResponseData = _biometricOperations.GetBiometricDataVer1();
                        }
                        else
                        {
                            collectionResponseData = _biometricOperations.GetBiometricData();
                        }

                        // A null reply, null Items or an empty array all mean no capture yet, and
                        // reset the retry counter.
                        if (collectionResponseData != null && collectionResponseData.Items != null && collectionResponseData.Items.Length > 0)
                        {
                            if (IsManualStopCapture)
                            {
                                e.Result = false;
                            }
                            else
                            {
                                // Only the first record is decoded. An exception while decoding
                                // lands in the catch below, counts as a retry and skips the
                                // deletes, so the same record is fetched again on the next poll.
                                processBiometricData(e, collectionResponseData.Items[0]);
                            }

                            // Every returned record is deleted, including any after the first that
                            // were never decoded.
                            for (int i = 0; i < collectionResponseData.Items.Length; i++)
                            {
                                _biometricOperations.DeleteBiometricData(collectionResponseData.Items[i].EncounterId);
                            }

                            // Leaving without setting e.Cancel keeps e.Result as
                            // processBiometricData left it: true on success, false when an image
                            // failed to convert.
                            return;
                        }
                        else
                        {
                            _retryCount = 0;
                        }
                    }
                    catch
                    {
                        // The first two errors raise the count to 1 and then 2; the third error in
                        // a row throws, and BackgroundWorker passes that exception to
                        // RunWorkerCompleted as Error.
                        if (_retryCount > 1)
                        {
                            e.Cancel = true;
                            e.Result = false;
                            throw new Exception("Captured images cannot be properly retrieved from the device.");
                        }
                        else
                        {
                            _retryCount++;
                        }
                    }
                }

                // Preview runs on every pass, apart from the five-pass biometric countdown.
                if (_previewData)
                {
                    try
                    {
                        Preview previewData = _cameraOperations.GetPreviewData();

                        if (previewData != null)
                        {
                            PreviewImageEventArgs previewImageEventArgs = new PreviewImageEventArgs();
                            previewImageEventArgs.FaceIrisCapture = previewData;

                            // Handlers run synchronously here, so a slow subscriber delays the
                            // next poll of both kinds.
                            if (PreviewImageEventHandlers != null)
                            {
                                PreviewImageEventHandlers(previewImageEventArgs);
                            }
                        }

                        // Any preview call that does not throw, even one that returned no frame,
                        // also clears failures counted by the biometric poll.
                        _retryCount = 0;
                    }
                    catch
                    {
                        if (_retryCount > 1)
                        {
                            e.Cancel = true;
                            e.Result = false;
                            throw new Exception("Captured images cannot be properly retrieved from the device.");
                        }
                        else
                        {
                            _retryCount++;
                        }
                    }
                }

                // Changing sleepTime also changes the biometric interval, since the countdown is
                // 50 / sleepTime passes.
                Thread.Sleep(sleepTime);

                // timeoutIndex lets the timeout fire only once; polling continues afterwards, so a
                // record can still arrive and set Result to true before the worker is cancelled.
                if (timeout > 0 && timer.Elapsed > timeLimit && timeoutIndex == 0)
                {
                    timeoutIndex++;
                    e.Result = false;
                    TimeOutEventHandlers();
                }
            }

            // Reached only after cancellation is requested; the run then reports cancelled with a
            // false result.
            e.Result = false;
            e.Cancel = true;
        }

        /// <summary>
        /// Builds one number from the first three dot-separated parts of the device version and
        /// compares it with 1001002033. For "1.2.34" the parts become 001, 002 and 034, giving
        /// 1001002034, which is greater, so the Ver1 query is chosen; "1.1.2" gives 1001001002 and
        /// keeps the older query.
        /// </summary>
        private bool checkAppVersion()
        {
            bool mode = false;
            string version = _deviceInfoOperations.GetVersion();
            int preVersion = 1001002033;

            // A string shorter than five characters, such as "1.2", keeps the older query; a
            // longer one needs at least three numeric parts, or indexing or int.Parse throws out
            // of DoWork.
            if (version.Length >= 5)
            {
                string[] s = version.Split(new char[] { '.' });
                // The leading "1" fixes the number at ten digits, so the zero-padded parts compare
                // in the right order.
                string combin = "1" + int.Parse(s[0]).ToString("D3") + int.Parse(s[1]).ToString("D3") + int.Parse(s[2]).ToString("D3");
                if (int.Parse(combin) > preVersion)
                {
                    mode = true;
                }
            }

            return mode;
        }

        /// <summary>
        /// Accepts either a raw YUV frame ending in a 54-byte BMP header followed by the bytes
        /// 'Y','U', which it converts to a 24-bit BMP, or a buffer that already starts with 'BM',
        /// which it leaves unchanged. Anything else, or any failed check, sets tmp to null.
        /// </summary>
        private void doCheckYUVSub2AndGenerateBmp(ref byte[] tmp)
        {
            if (tmp == null || tmp.Length < 56)
            {
                tmp = null;
                return;
            }

            if (tmp[tmp.Length - 2] == 0x59/*ASCII of "Y"*/ && tmp[tmp.Length - 1] == 0x55/*ASCII of "U"*/)
            {
                // The trailer's first 54 bytes form a BMP header; the little-endian 32-bit values
                // at its offsets 18 and 22 are passed on as the conversion's target width and
                // height, in that order.
                int yuvHeadStart = tmp.Length - 56;
                int h = tmp[yuvHeadStart + 18] + tmp[yuvHeadStart + 18 + 1] * 256 + tmp[yuvHeadStart + 18 + 2] * 256 * 256 + tmp[yuvHeadStart + 18 + 3] * 256 * 256 * 256;
                int w = tmp[yuvHeadStart + 22] + tmp[yuvHeadStart + 22 + 1] * 256 + tmp[yuvHeadStart + 22 + 2] * 256 * 256 + tmp[yuvHeadStart + 22 + 3] * 256 * 256 * 256;

                // Caps the frame at 720 by 960 in the order passed on; a top byte of 128 or more
                // makes the sum negative, which is rejected here too.
                if (h < 0 || h > 720 || w < 0 || w > 960)
                {
                    tmp = null;
                    return;
                }

                // Both sides must be even because each 4-byte YUV group covers two rows and two
                // columns. The long product cannot overflow. Example: 640 by 480 needs at least
                // 307,254 bytes and yields 54 + 921,600 bytes.
                if (h % 2 != 0 || w % 2 != 0 || (long)h * w + 54 > tmp.Length)
                {
                    tmp = null;
                    return;
                }

                // The output is the copied header followed by three bytes per pixel.
                byte[] transform = new byte[54 + h * w * 3];
                rotateLeftYUVSub2toBMP24_PC(tmp, transform, h, w);
                tmp = transform;
            }
            else if (tmp[0] == 0x42/*ASCII of "B"*/ && tmp[1] == 0x4D/*ASCII of "M"*/)
            {
            }
            else
            {
                tmp = null;
            }
        }

        /// <summary>
        /// Reverses the order of pixel rows in place, using the data offset (byte 10), width (18),
        /// height (22) and bits per pixel (28) from the BMP header. A row is taken as width times
        /// bytes per pixel with no padding. Example: with 3 rows, rows 0 and 2 swap and row 1
        /// stays.
        /// </summary>
        private void doVerticalFlip(ref byte[] tmp)
        {
            if (tmp == null || tmp.Length < 30) return;

            int dataOffset = tmp[10] + tmp[11] * 256 + tmp[12] * 256 * 256 + tmp[13] * 256 * 256 * 256;
            int rowlength = tmp[18] + tmp[19] * 256 + tmp[20] * 256 * 256 + tmp[21] * 256 * 256 * 256;
            int columnlength = tmp[22] + tmp[23] * 256 + tmp[24] * 256 * 256 + tmp[25] * 256 * 256 * 256;
            UInt16 bitDepth = (UInt16)(tmp[28] + tmp[29] * 256);
            // Bytes per pixel: 1 for 8-bit images, 3 for 24-bit images.
            int w = bitDepth / 8;

            // Negative sizes, such as a top-down BMP height, leave the buffer as it is, just like
            // a null buffer or one under 30 bytes.
            if (dataOffset < 0 || rowlength < 0 || columnlength < 0) return;
            // Computed in long, so large header values cannot wrap around and slip past the check.
            if ((long)dataOffset + (long)columnlength * rowlength * w > tmp.Length) return;

            for (int c = 0; c < columnlength / 2; c++)
            {
                for (int cc = 0; cc < rowlength * w; cc++)
                {
                    byte sawp = tmp[dataOffset + cc + (columnlength - c - 1) * (rowlength * w)];
                    tmp[dataOffset + cc + (columnlength - c - 1) * (rowlength * w)] = tmp[dataOffset + cc + c * (rowlength * w)];
                    tmp[dataOffset + cc + c * (rowlength * w)] = sawp;
                }
            }
        }

        /// <summary>
        /// Decodes one base64 image, converts it from YUV when asked, then flips it when
        /// _verticalFlip is set. A null or empty string returns null without touching e.Result. A
        /// rejected conversion returns null and sets e.Result to false. Invalid base64 makes
        /// Convert.FromBase64String throw FormatException.
        /// </summary>
        private byte[] generateBmpFromBase64(ref DoWorkEventArgs e, string base64, bool checkYUVSub2 = false)
        {
            if (base64 == null || base64.Length <= 0) return null;

            byte[] tmp = Convert.FromBase64String(base64);

            if (checkYUVSub2)
            {
                doCheckYUVSub2AndGenerateBmp(ref tmp);
            }

            if (_verticalFlip)
            {
                doVerticalFlip(ref tmp);
            }

            // Only a rejected YUV conversion gets here as null, since doVerticalFlip never clears
            // the buffer.
            if (tmp == null)
            {
                e.Result = false;
            }

            return tmp;
        }

        /// <summary>
        /// Returns null for an empty array or a buffer System.Drawing cannot decode, so an Image
        /// field can be null while its raw byte array is set.
        /// </summary>
        private Image generateImageFromByteArr(byte[] arr)
        {
            if (arr == null || arr.Length == 0) return null;

            try
            {
                // Image.FromStream needs its stream kept open for the life of the image, so
                // the stream is not disposed here and stays with the image.
                return Image.FromStream(new MemoryStream(arr));
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// Copies one device record into a new CaptureCompletedEventArgs in this order: eyes,
        /// templates, iris-off-face, far-off-face, far-on-face, near-off-face, near-on-face, then
        /// message and record version. A failed image returns at once, so later sections,
        /// ErrorMessage and e.Result = true are skipped. The property then returns the partly
        /// filled object.
        /// </summary>
        private void processBiometricData(DoWorkEventArgs e, BiometricData biometricData)
        {
            _captureCompletedEventArgs = new CaptureCompletedEventArgs();
            _captureCompletedEventArgs.CaptureData.Completed = true;
            _captureCompletedEventArgs.CaptureData.EncounterId = biometricData.EncounterId;
            // DateTime.Parse throws on an unreadable timestamp, and the exception reaches the
            // catch in DoWork.
            _captureCompletedEventArgs.CaptureData.Timestamp = DateTime.Parse(biometricData.Timestamp);
            _captureCompletedEventArgs.CaptureData.SerialNumber = biometricData.SerialNumber;

            if (biometricData.LeftEye != null && biometricData.LeftEye.Length > 0)
            {
                // Eye images never take the YUV path; they are stored in the 8-bit BMP fields
                // exactly as decoded.
                byte[] tmp = generateBmpFromBase64(ref e, biometricData.LeftEye, false);
                if (tmp == null) return;

                if (_rawData) _captureCompletedEventArgs.CaptureData.LeftEye8bitBmpByteArray = tmp;
                if (_imageData) _captureCompletedEventArgs.CaptureData.LeftEye = generateImageFromByteArr(tmp);
                // Quality metrics and duplicate UUID are set only when that eye's image is
                // present.
                _captureCompletedEventArgs.CaptureData.LeftEyeImageQualityMetrics = new ImageQualityMetrics(
                    biometricData.LeftEyeUsableIrisArea, biometricData.LeftEyeQualityScore, biometricData.LeftEyeQualityOk);
                _captureCompletedEventArgs.CaptureData.LeftEyeDuplicateUUID = biometricData.LeftEyeDuplicateUUID;
            }

            if (biometricData.RightEye != null && biometricData.RightEye.Length > 0)
            {
                byte[] tmp = generateBmpFromBase64(ref e, biometricData.RightEye, false);
                if (tmp == null) return;

                if (_rawData) _captureCompletedEventArgs.CaptureData.RightEye8bitBmpByteArray = tmp;
                if (_imageData) _captureCompletedEventArgs.CaptureData.RightEye = generateImageFromByteArr(tmp);
                _captureCompletedEventArgs.CaptureData.RightEyeImageQualityMetrics = new ImageQualityMetrics(
                    biometricData.RightEyeUsableIrisArea, biometricData.RightEyeQualityScore, biometricData.RightEyeQualityOk);
                _captureCompletedEventArgs.CaptureData.RightEyeDuplicateUUID = biometricData.RightEyeDuplicateUUID;
            }

            // Always assigned, even when both strings are empty, which gives an EnrolTemplate
            // holding two null arrays.
            _captureCompletedEventArgs.CaptureData.EnrolTemplate = CreateEnrolTemplate(
                biometricData.LeftEyeEnrolTemplate, biometricData.RightEyeEnrolTemplate);

            if (biometricData.IrisOffFace != null && biometricData.IrisOffFace.Length > 0)
            {
                // Iris-off-face frames use the YUV path only when the camera's YUVSub2Mode is on;
                // the off-face frames below use FaceYUVSub2Mode instead.
                byte[] tmp = generateBmpFromBase64(ref e, biometricData.IrisOffFace, _cameraOperations.YUVSub2Mode);
                if (tmp == null) return;

                if (_rawData) _captureCompletedEventArgs.CaptureData.IrisOffFace24bitBmpByteArray = tmp;
                if (_imageData) _captureCompletedEventArgs.CaptureData.IrisOffFace = generateImageFromByteArr(tmp);
            }

            // Feature info depends on the feature string, not on the image, so it can be set
            // without an image; the duplicate UUID below is copied either way.
            if (!string.IsNullOrEmpty(biometricData.IrisOffFaceFeature))
            {
                _captureCompletedEventArgs.CaptureData.IrisOffFaceFeatureInfo = new FaceFeatureInfo(
                    biometricData.IrisOffFaceEyeWidth, biometricData.IrisOffFaceFeatureSize, biometricData.IrisOffFaceFrontalFaceScore,
                    biometricData.IrisOffFaceLeftEyeX, biometricData.IrisOffFaceRightEyeX, biometricData.IrisOffFaceRoll,
                    biometricData.IrisOffFaceScore, biometricData.IrisOffFaceLEDState);

                _captureCompletedEventArgs.CaptureData.EnrolIrisOffFaceFeature = CreateEnrolFaceFeature(biometricData.IrisOffFaceFeature);
            }

            _captureCompletedEventArgs.CaptureData.IrisOffFaceDuplicateUUID = biometricData.IrisOffFaceDuplicateUUID;

            if (biometricData.FarOffFace != null && biometricData.FarOffFace.Length > 0)
            {
                byte[] tmp = generateBmpFromBase64(ref e, biometricData.FarOffFace, _cameraOperations.FaceYUVSub2Mode);
                if (tmp == null) return;

                if (_rawData) _captureCompletedEventArgs.CaptureData.FarOffFace24bitBmpByteArray = tmp;
                if (_imageData) _captureCompletedEventArgs.CaptureData.FarOffFace = generateImageFromByteArr(tmp);
            }

            if (!string.IsNullOrEmpty(biometricData.FarOffFaceFeature))
            {
                _captureCompletedEventArgs.CaptureData.FarOffFaceFeatureInfo = new FaceFeatureInfo(
                    biometricData.FarOffFaceEyeWidth, biometricData.FarOffFaceFeatureSize, biometricData.FarOffFaceFrontalFaceScore,
                    biometricData.FarOffFaceLeftEyeX, biometricData.FarOffFaceRightEyeX, biometricData.FarOffFaceRoll,
                    biometricData.FarOffFaceScore, biometricData.FarOffFaceLEDState);

                _captureCompletedEventArgs.CaptureData.EnrolFarOffFaceFeature = CreateEnrolFaceFeature(biometricData.FarOffFaceFeature);
            }

            _captureCompletedEventArgs.CaptureData.FarOffFaceDuplicateUUID = biometricData.FarOffFaceDuplicateUUID;

            // For far-on-face, the feature info and duplicate UUID depend only on the image string
            // being non-null, so an empty image string still fills them.
            if (biometricData.FarOnFace != null)
            {
                if (biometricData.FarOnFace.Length > 0)
                {
                    byte[] tmp = generateBmpFromBase64(ref e, biometricData.FarOnFace, false);
                    if (tmp == null) return;

                    if (_rawData) _captureCompletedEventArgs.CaptureData.FarOnFace8bitBmpByteArray = tmp;
                    if (_imageData) _captureCompletedEventArgs.CaptureData.FarOnFace = generateImageFromByteArr(tmp);
                }

                if (!string.IsNullOrEmpty(biometricData.FarOnFaceFeature))
                {
                    _captureCompletedEventArgs.CaptureData.FarOnFaceFeatureInfo = new FaceFeatureInfo(
                        biometricData.FarOnFaceEyeWidth, biometricData.FarOnFaceFeatureSize, biometricData.FarOnFaceFrontalFaceScore,
                        biometricData.FarOnFaceLeftEyeX, biometricData.FarOnFaceRightEyeX, biometricData.FarOnFaceRoll,
                        biometricData.FarOnFaceScore, biometricData.FarOnFaceLEDState);

                    _captureCompletedEventArgs.CaptureData.EnrolFarOnFaceFeature = CreateEnrolFaceFeature(biometricData.FarOnFaceFeature);
                }

                _captureCompletedEventArgs.CaptureData.FarOnFaceDuplicateUUID = biometricData.FarOnFaceDuplicateUUID;
            }

            // Near-face feature info, enrol feature and duplicate UUID are set only together with
            // a decoded image.
            if (biometricData.NearOffFace != null && biometricData.NearOffFace.Length > 0)
            {
                byte[] tmp = generateBmpFromBase64(ref e, biometricData.NearOffFace, _cameraOperations.FaceYUVSub2Mode);
                if (tmp == null) return;

                if (_rawData) _captureCompletedEventArgs.CaptureData.NearOffFace24bitBmpByteArray = tmp;
                if (_imageData) _captureCompletedEventArgs.CaptureData.NearOffFace = generateImageFromByteArr(tmp);
                _captureCompletedEventArgs.CaptureData.NearOffFaceFeatureInfo = new FaceFeatureInfo(
                    biometricData.NearOffFaceEyeWidth, biometricData.NearOffFaceFeatureSize, biometricData.NearOffFaceFrontalFaceScore,
                    biometricData.NearOffFaceLeftEyeX, biometricData.NearOffFaceRightEyeX, biometricData.NearOffFaceRoll,
                    biometricData.NearOffFaceScore, biometricData.NearOffFaceLEDState);

                _captureCompletedEventArgs.CaptureData.EnrolNearOffFaceFeature = CreateEnrolFaceFeature(biometricData.NearOffFaceFeature);
                _captureCompletedEventArgs.CaptureData.NearOffFaceDuplicateUUID = biometricData.NearOffFaceDuplicateUUID;
            }

            if (biometricData.NearOnFace != null && biometricData.NearOnFace.Length > 0)
            {
                byte[] tmp = generateBmpFromBase64(ref e, biometricData.NearOnFace, false);
                if (tmp == null) return;

                if (_rawData) _captureCompletedEventArgs.CaptureData.NearOnFace8bitBmpByteArray = tmp;
                if (_imageData) _captureCompletedEventArgs.CaptureData.NearOnFace = generateImageFromByteArr(tmp);
                _captureCompletedEventArgs.CaptureData.NearOnFaceFeatureInfo = new FaceFeatureInfo(
                    biometricData.NearOnFaceEyeWidth, biometricData.NearOnFaceFeatureSize, biometricData.NearOnFaceFrontalFaceScore,
                    biometricData.NearOnFaceLeftEyeX, biometricData.NearOnFaceRightEyeX, biometricData.NearOnFaceRoll,
                    biometricData.NearOnFaceScore, biometricData.NearOnFaceLEDState);

                _captureCompletedEventArgs.CaptureData.EnrolNearOnFaceFeature = CreateEnrolFaceFeature(biometricData.NearOnFaceFeature);
                _captureCompletedEventArgs.CaptureData.NearOnFaceDuplicateUUID = biometricData.NearOnFaceDuplicateUUID;
            }

            _captureCompletedEventArgs.CaptureData.ErrorMessage = biometricData.ErrorMessage;
            _captureCompletedEventArgs.CaptureData.RecordVersion = biometricData.RecordVersion;

            // Reached only when every image present in the record decoded.
            e.Result = true;
        }

        /// <summary>
        /// Set by the worker thread; it holds the last processed record only after a run has
        /// processed one.
        /// </summary>
        internal CaptureCompletedEventArgs CaptureCompletedEventArgs
        {
            get
            {
                return _captureCompletedEventArgs;
            }
        }

        private bool streamingMode = false;

        public bool StreamingMode
        {
            get
            {
                return streamingMode;
            }

            set
            {
                streamingMode = value;
            }
        }

        /// <summary>
        /// Each side is decoded only from a non-empty string and is null otherwise; invalid base64
        /// throws FormatException.
        /// </summary>
        internal EnrolTemplate CreateEnrolTemplate(string leftEyeTemplateAsBase64, string rightEyeTemplateAsBase64)
        {
            byte[] leftEyeTemplateAsByteArr = null;
            if (leftEyeTemplateAsBase64 != null && leftEyeTemplateAsBase64.Length > 0)
                leftEyeTemplateAsByteArr = Convert.FromBase64String(leftEyeTemplateAsBase64);

            byte[] rightEyeTemplateAsByteArr = null;
            if (rightEyeTemplateAsBase64 != null && rightEyeTemplateAsBase64.Length > 0)
                rightEyeTemplateAsByteArr = Convert.FromBase64String(rightEyeTemplateAsBase64);

            return new EnrolTemplate(leftEyeTemplateAsByteArr, rightEyeTemplateAsByteArr);
        }

        /// <summary>
        /// A null or empty string gives an EnrolFaceFeature with a null array.
        /// </summary>
        internal EnrolFaceFeature CreateEnrolFaceFeature(string faceFeatureAsBase64)
        {
            byte[] faceFeatureAsByteArr = null;
            if (faceFeatureAsBase64 != null && faceFeatureAsBase64.Length > 0)
                faceFeatureAsByteArr = Convert.FromBase64String(faceFeatureAsBase64);

            return new EnrolFaceFeature(faceFeatureAsByteArr);
        }

        /// <summary>
        /// Converts packed YUV samples into a 24-bit BMP in toBuffer. Each 4-byte group, read as U,
        /// Y0, V, Y1, fills two pixels in one even column, Y0 on row r and Y1 on row r+1, sharing U
        /// and V; odd columns are filled later. Input advances down output columns (column *
        /// targetH + 2 * row), so rows and columns swap. Always returns true for non-null buffers.
        /// </summary>
        private bool rotateLeftYUVSub2toBMP24_PC(byte[] image, byte[] toBuffer, int targetW, int targetH)
        {
            if (image == null || toBuffer == null) return false;
            int bmpHeaderLen = 54;
            int w = targetW;
            int h = targetH;
            int wxh = w * h;

            //handle bit map header first!
            for (int i = 0; i < bmpHeaderLen; i++)
            {
                // The header is copied from just after the w*h sample bytes, and its size fields
                // are not rewritten.
                toBuffer[i] = image[wxh + i];
            }
            int transformRGBOffset = bmpHeaderLen;
            int wQ = 3 * targetW;//3 x w, 3 =>RGB, w => target width in Pixels
            int rgb3 = 0;
            int insertW;
            int insertH;

            int y, u, v, r, g, b;
            for (insertW = 0; insertW < targetW; insertW += 2)
            {
                rgb3 = insertW * h;
                for (insertH = 0; insertH < targetH; insertH += 2)
                {
                    int xx = insertH;
                    int yy = insertW;
                    // iii is the byte offset of row insertH, column insertW in rows of 3 * targetW
                    // bytes; iii2 is the same column one row down.
                    int iii = xx * wQ + yy * 3;
                    int iii2 = iii + wQ;
                    int rgbIndex = rgb3 + (insertH << 1);

                    y = image[rgbIndex + 1] - 16;
                    u = image[rgbIndex + 0] - 128;
                    v = image[rgbIndex + 2] - 128;

                    // Integer form of the limited-range BT.601 conversion, with +128 before >> 8
                    // to round. Example: Y=235, U=V=128 gives y=219 and
                    // r=g=b=(298*219+128)>>8=255; Y=16 gives 0.
                    r = (298 * y + 409 * v + 128) >> 8;
                    g = (298 * y - 100 * u - 208 * v + 128) >> 8;
                    b = (298 * y + 516 * u + 128) >> 8;

                    // Clamped before the byte cast, which would otherwise wrap, so 260 would turn
                    // into 4.
                    if (r < 0) r = 0;
                    else if (r > 255) r = 255;
                    if (g < 0) g = 0;
                    else if (g > 255) g = 255;
                    if (b < 0) b = 0;
                    else if (b > 255) b = 255;

                    toBuffer[transformRGBOffset + iii + 0] = (byte)b;
                    toBuffer[transformRGBOffset + iii + 1] = (byte)g;
                    toBuffer[transformRGBOffset + iii + 2] = (byte)r;

                    // The second sample of the group reuses the same U and V.
                    y = image[rgbIndex + 3] - 16;

                    r = (298 * y + 409 * v + 128) >> 8;
                    g = (298 * y - 100 * u - 208 * v + 128) >> 8;
                    b = (298 * y + 516 * u + 128) >> 8;

                    if (r < 0) r = 0;
                    else if (r > 255) r = 255;
                    if (g < 0) g = 0;
                    else if (g > 255) g = 255;
                    if (b < 0) b = 0;
                    else if (b > 255) b = 255;

                    toBuffer[transformRGBOffset + iii2] = (byte)b;
                    toBuffer[transformRGBOffset + iii2 + 1] = (byte)g;
                    toBuffer[transformRGBOffset + iii2 + 2] = (byte)r;
                }
            }
            //missing pixels!
            for (insertH = 0; insertH < targetH; ++insertH)
            {
                // Each odd column lying between two even ones becomes the byte-wise average of its
                // left and right neighbours, so blue values 100 and 50 give 75.
                rgb3 = insertH * wQ;
                for (insertW = 1; insertW < targetW - 1; insertW += 2)
                {
                    int c = insertW * 3;
                    toBuffer[transformRGBOffset + rgb3 + c + 0] = (byte)((toBuffer[transformRGBOffset + rgb3 + c - 0 - 3] + toBuffer[transformRGBOffset + rgb3 + c + 0 + 3]) >> 1);
                    toBuffer[transformRGBOffset + rgb3 + c + 1] = (byte)((toBuffer[transformRGBOffset + rgb3 + c + 1 - 3] + toBuffer[transformRGBOffset + rgb3 + c + 1 + 3]) >> 1);
                    toBuffer[transformRGBOffset + rgb3 + c + 2] = (byte)((toBuffer[transformRGBOffset + rgb3 + c + 2 - 3] + toBuffer[transformRGBOffset + rgb3 + c + 2 + 3]) >> 1);
                }
                //if the width is even, then fill in last pixel!
                if (targetW % 2 == 0)
                {
                    // The last column is left out of the averaging loop because it has no right
                    // neighbour, so it copies the pixel just before it; the caller's even-size
                    // check makes this branch run every time.
                    int c = (targetW - 1) * 3;//last pixel!
                    toBuffer[transformRGBOffset + rgb3 + c + 0] = toBuffer[transformRGBOffset + rgb3 + c - 3];
                    toBuffer[transformRGBOffset + rgb3 + c + 1] = toBuffer[transformRGBOffset + rgb3 + c - 2];
                    toBuffer[transformRGBOffset + rgb3 + c + 2] = toBuffer[transformRGBOffset + rgb3 + c - 1];
                }
            }

            return true;
        }
    }
}
