/*
 * Camera, power and preview calls made through the REST client of a UMXLockingConnection. Each
 * public member first calls CheckConnection, then calls the client with the connection's LockUID.
 * Every exception, including the InvalidOperationException thrown here for some failure statuses,
 * is caught and passed to the connection's HandleException. Whether the caller sees an error
 * therefore depends on HandleException, and members that return values fall back to false or null
 * when it returns. Private helpers build the wire objects from entities, sending binary templates
 * and features as Base64 strings.
 */
using System;
using System.Drawing;
using System.IO;
using System.ServiceModel;

using AlraTo.Client.Entities;
using AlraTo.Client.Packets;

namespace AlraTo.Client.Operators
{
    class CameraOperations : OperationsBase
    {
        /// <summary>
        /// Public fields that are read on every Start call and sent along with the mode flags, so
        /// they can be changed between calls.
        /// </summary>
        public bool YUVSub2Mode = true;
        public bool FaceYUVSub2Mode = true;

        public CameraOperations(UMXLockingConnection emaLockingConnection)
        {
            _emaLockingConnection = emaLockingConnection;
        }

        /// <summary>
        /// Only the "Already started" and "DB is full" failure statuses raise an exception here; a
        /// failed result with any other status returns without one. The throw is caught by the
        /// catch below, so it reaches HandleException rather than going straight to the caller.
        /// </summary>
        public void Start(bool faceMode, bool glassesMode, bool bothEyeMode, bool eitherEyeMode, bool streamingMode, bool recogMode)
        {
            try
            {
                CheckConnection();

                CameraControlResponseData result = _emaLockingConnection.Client.StartCamera(_emaLockingConnection.LockUID, faceMode, 
                    glassesMode, bothEyeMode, eitherEyeMode, streamingMode, recogMode, YUVSub2Mode, FaceYUVSub2Mode);

                if(result.Success == false && result.Status == "Already started")
                {
                    throw new InvalidOperationException("Error starting camera. Already started.");
                }

                if(result.Success == false && result.Status == "DB is full")
                {
                    throw new InvalidOperationException("Error starting camera. DB is full.");
                }
            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }
        }

        /// <summary>
        /// Builds the subject record for a match: the name goes into LastName, FirstName stays
        /// empty, the Wiegand numbers are -1, and AccessAllowed is true. A null irisTemplate, or a
        /// null eye inside it, leaves that eye's template field unset rather than empty.
        /// </summary>
        private SubjectData ConvertToSubjectData(EnrolTemplate irisTemplate, String uuid, String name)
        {
            SubjectData subjectData = new SubjectData();
            subjectData.UserUUID = uuid;
            subjectData.RecordVersion = 0;
            subjectData.FirstName = "";
            subjectData.LastName = name;
            subjectData.WiegandFacility = -1;
            subjectData.WiegandSite = -1;
            subjectData.WiegandCode = -1;
            subjectData.WiegandCustom = "";

            if (irisTemplate != null)
            {
                if (irisTemplate.LeftEyeTemplate != null)
                {
                    subjectData.LeftEyeTemplate = Convert.ToBase64String(irisTemplate.LeftEyeTemplate);
                }

                if (irisTemplate.RightEyeTemplate != null)
                {
                    subjectData.RightEyeTemplate = Convert.ToBase64String(irisTemplate.RightEyeTemplate);
                }
            }

            subjectData.MatchUntil = "";
            subjectData.AccessAllowed = true;

            return subjectData;
        }

        /// <summary>
        /// Sends the converted subject under seqUid. Only the listed failure statuses raise an
        /// exception, and like Start, those exceptions go to HandleException through the catch
        /// below.
        /// </summary>
        public void MatchTemplate(EnrolTemplate irisTemplate, String uuid, String name, String seqUid)
        {
            try
            {
                CheckConnection();

                CameraControlResponseData result = _emaLockingConnection.Client.MatchTemplate(_emaLockingConnection.LockUID, seqUid, ConvertToSubjectData(irisTemplate, uuid, name));

                if (result.Success == false && result.Status == "Not launcher mode")
                {
                    throw new InvalidOperationException("Error match template. Not launcher mode.");
                }

                if (result.Success == false && result.Status == "blah blah")
                {
                    throw new InvalidOperationException("Error match template. blah blah.");
                }

                if (result.Success == false && result.Status == "blah blah 2")
                {
                    throw new InvalidOperationException("Error match template. blah blah 2.");
                }

            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }
        }

        /// <summary>
        /// The face is converted with this class's own ConvertFace. Unlike Start, any failure or
        /// any status other than exactly "Started" counts as an error.
        /// </summary>
        public void StartFace(Face bigOffFace, bool returnMotorToInitialPosition = true)
        {
            try
            {
                CheckConnection();

                CameraControlResponseData result = _emaLockingConnection.Client.StartFaceCamera(_emaLockingConnection.LockUID, ConvertFace(bigOffFace));

                if (result.Success == false || result.Status != "Started")
                {
                    throw new InvalidOperationException("Error starting camera.");
                }
            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }
        }

        /// <summary>
        /// The response from the device is not inspected, so only an exception from the call itself
        /// reaches HandleException.
        /// </summary>
        public void PowerOff()
        {
            try
            {
                CheckConnection();

                _emaLockingConnection.Client.PowerOff(_emaLockingConnection.LockUID);
            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }
        }

        public void Reboot()
        {
            try
            {
                CheckConnection();

                _emaLockingConnection.Client.Reboot(_emaLockingConnection.LockUID);
            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }
        }

        /// <summary>
        /// The date string is passed through unchanged; no format is checked here.
        /// </summary>
        public void SetDeviceTime(string date)
        {
            try
            {
                CheckConnection();

                _emaLockingConnection.Client.SetDeviceTime(_emaLockingConnection.LockUID, date);
            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }
        }

        /// <summary>
        /// Copies the face metrics field by field. The feature bytes are Base64-encoded only when
        /// both the EnrolFaceFeature wrapper and its byte array are non-null.
        /// </summary>
        private FaceData ConvertFace(Face face)
        {
            FaceData faceData = new FaceData();
            faceData.UserUUID = face.UserID;
            faceData.SubId = face.SubId;
            faceData.FaceEyeWidth = face.FaceEyeWidth;
            faceData.FaceFeatureSize = face.FaceFeatureSize;
            faceData.FaceFrontalScore = face.FaceFrontalScore;
            faceData.FaceLeftEyeX = face.FaceLeftEyeX;
            faceData.FaceRightEyeX = face.FaceRightEyeX;
            faceData.FaceRoll = face.FaceRoll;
            faceData.FaceScore = face.FaceScore;

            // FaceLEDState is not copied here, unlike in FaceOperations.ConvertFace.
            if (face.EnrolFaceFeature != null && face.EnrolFaceFeature.FaceFeature != null)
            {
                faceData.FaceFeature = Convert.ToBase64String(face.EnrolFaceFeature.FaceFeature);
            }

            return faceData;
        }

        /// <summary>
        /// Succeeds only when the status is exactly "Stopped camera"; a successful result with
        /// other text is treated as an error too.
        /// </summary>
        public void Stop()
        {
            try
            {
                CheckConnection();

                CameraControlResponseData result = _emaLockingConnection.Client.StopCamera(_emaLockingConnection.LockUID);

                if (result.Success == false || result.Status != "Stopped camera")
                {
                    throw new InvalidOperationException("Error stopping camera.");
                }
            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }
        }

        public bool CaptureWideView()
        {
            try
            {
                CheckConnection();

                CameraControlResponseData result = _emaLockingConnection.Client.CaptureWideViewImage(_emaLockingConnection.LockUID);

                // Returns true only when Success is true and the status is "Started capture".
                // Every other case gives false.
                if (result.Status == "Started capture" && result.Success == true)
                {
                    return true;
                }
            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }

            // Also reached when HandleException returns instead of rethrowing.
            return false;
        }

        /// <summary>
        /// The device is queried on every read, with no cached value, so each access costs one
        /// round trip.
        /// </summary>
        public bool Started
        {
            get
            {
                try
                {
                    CheckConnection();

                    CameraControlResponseData result = _emaLockingConnection.Client.GetCameraControlStatus(_emaLockingConnection.LockUID);

                    return result.Success && result.Status == "Started";
                }
                catch (Exception ex)
                {
                    _emaLockingConnection.HandleException(ex);
                }

                return false;
            }
        }

        /// <summary>
        /// Returns null when the response is null, or when an error is handled without a throw.
        /// Otherwise a Preview is filled, and each image stays null when its Base64 string is
        /// empty.
        /// </summary>
        public Preview GetPreviewData()
        {
            Preview preview = null;
            try
            {
                CheckConnection();

                PreviewResponseData previewData = _emaLockingConnection.Client.GetPreviewData(_emaLockingConnection.LockUID);

                if (previewData != null)
                {
                    preview = new Preview();

                    // Image.FromStream needs its stream to stay open, so the image is copied into
                    // a new Bitmap. The copy stays valid after the MemoryStream and the Image are
                    // disposed.
                    if (previewData.LeftEye.Length != 0)
                    {
                        using (MemoryStream ms = new MemoryStream(Convert.FromBase64String(previewData.LeftEye)))
                        using (Image img = Image.FromStream(ms))
                        {
                            preview.LeftEye = new Bitmap(img);
                        }
                    }

                    if (previewData.RightEye.Length != 0)
                    {
                        using (MemoryStream ms = new MemoryStream(Convert.FromBase64String(previewData.RightEye)))
                        using (Image img = Image.FromStream(ms))
                        {
                            preview.RightEye = new Bitmap(img);
                        }
                    }

                    if (previewData.FaceImage.Length != 0)
                    {
                        using (MemoryStream ms = new MemoryStream(Convert.FromBase64String(previewData.FaceImage)))
                        using (Image img = Image.FromStream(ms))
                        {
                            preview.FaceImage = new Bitmap(img);
                        }
                    }

                    // The numeric geometry values and the message are copied without conversion.
                    preview.AvgDistance = previewData.AvgDistance;
                    preview.LeftBoundary = previewData.LeftBoundary;
                    preview.RightBoundary = previewData.RightBoundary;
                    preview.LeftIrisCenterX = previewData.LeftIrisCenterX;
                    preview.RightIrisCenterX = previewData.RightIrisCenterX;
                    preview.LeftIrisCenterY = previewData.LeftIrisCenterY;
                    preview.RightIrisCenterY = previewData.RightIrisCenterY;
                    preview.LeftEyeCenterX = previewData.LeftEyeCenterX;
                    preview.RightEyeCenterX = previewData.RightEyeCenterX;
                    preview.LeftEyeCenterY = previewData.LeftEyeCenterY;
                    preview.RightEyeCenterY = previewData.RightEyeCenterY;
                    preview.LeftIrisRadius = previewData.LeftIrisRadius;
                    preview.RightIrisRadius = previewData.RightIrisRadius;
                    preview.LeftDistance = previewData.LeftDistance;
                    preview.RightDistance = previewData.RightDistance;
                    preview.Message = previewData.Message;
                    preview.SwitchFlag = previewData.SwitchFlag;
                }
            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }

            return preview;
        }

        /// <summary>
        /// Clears the selected face previews on the device; the response is not checked.
        /// </summary>
        public void DeleteAllSelectedFacePreviewData()
        {
            try
            {
                CheckConnection();

                _emaLockingConnection.Client.DeleteAllSelectedFacePreviewData(_emaLockingConnection.LockUID);

            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }
        }

        /// <summary>
        /// Returns null when the response is null or an error is handled. FaceOff is decoded twice:
        /// once kept as raw bytes, and once turned into a Bitmap. FaceOn is kept only as a Bitmap.
        /// </summary>
        public SelectedFaceCapture GetSelectedFacePreviewData()
        {
            SelectedFaceCapture preview = null;
            try
            {
                CheckConnection();

                SelectedFacePreviewResponseData selectedFaceCaptureData = _emaLockingConnection.Client.GetSelectedFacePreviewData(_emaLockingConnection.LockUID);

                if (selectedFaceCaptureData != null)
                {
                    preview = new SelectedFaceCapture();
                    if (selectedFaceCaptureData.FaceOff.Length != 0)
                    {
                        // The raw decoded bytes are kept alongside the Bitmap, so callers can use
                        // the data as it was received.
                        preview.FaceOff24bitBmpByteArray = Convert.FromBase64String(selectedFaceCaptureData.FaceOff);
                        using (MemoryStream ms = new MemoryStream(Convert.FromBase64String(selectedFaceCaptureData.FaceOff)))
                        using (Image img = Image.FromStream(ms))
                        {
                            preview.FaceOff = new Bitmap(img);
                        }
                    }

                    if (selectedFaceCaptureData.FaceOn.Length != 0)
                    {
                        using (MemoryStream ms = new MemoryStream(Convert.FromBase64String(selectedFaceCaptureData.FaceOn)))
                        using (Image img = Image.FromStream(ms))
                        {
                            preview.FaceOn = new Bitmap(img);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }

            return preview;
        }
    }
}
