/*
 * Create, read, update and delete for face records through the connection's REST client. Face
 * entities are converted to and from FaceData, with the feature bytes sent as Base64. Each method
 * calls CheckConnection and then the client with the LockUID. Not-found and conflict replies are
 * recognized by searching the exception's message text for "404" or "409" and are rethrown as
 * ArgumentException. All other errors go to HandleException.
 */
using System;
using System.Collections.Generic;
using System.ServiceModel;

using AlraTo.Client.Entities;
using AlraTo.Client.Packets;

namespace AlraTo.Client.Operators
{
    class FaceOperations : OperationsBase
    {
        public FaceOperations(UMXLockingConnection emaLockingConnection)
        {
            _emaLockingConnection = emaLockingConnection;
        }

        /// <summary>
        /// Pages are requested from 1 upward for as long as HasMore is true; a null response or
        /// null Items ends the loop. For example, if page 1 has HasMore true and page 2 has HasMore
        /// false, two requests are made. If a later page fails and HandleException returns, the
        /// faces from earlier pages are still returned.
        /// </summary>
        public List<Face> GetFaces()
        {
            List<Face> faceList = new List<Face>();

            try
            {
                CheckConnection();

                int currentPageIndex = 1;
                bool hasMore = true;
                while (hasMore)
                {
                    CommonCollectionResponseData<FaceData> response = _emaLockingConnection.Client.GetFaces(_emaLockingConnection.LockUID, currentPageIndex);
                    if (response != null && response.Items != null)
                    {
                        foreach (FaceData faceData in response.Items)
                        {
                            faceList.Add(ConvertFaceData(faceData));
                        }

                        hasMore = response.HasMore;
                        currentPageIndex++;
                    }
                    else
                        hasMore = false;
                }
            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }

            return faceList;
        }

        /// <summary>
        /// Overload for a single user: it makes one request with no paging.
        /// </summary>
        public List<Face> GetFaces(string userUID)
        {
            List<Face> faceList = new List<Face>();

            try
            {
                CheckConnection();

                CommonCollectionResponseData<FaceData> response = _emaLockingConnection.Client.GetFaces(_emaLockingConnection.LockUID, userUID);
                if (response != null && response.Items != null)
                {
                    foreach (FaceData faceData in response.Items)
                    {
                        faceList.Add(ConvertFaceData(faceData));
                    }
                }
            }
            catch (EndpointNotFoundException enfex)
            {
                // An ArgumentException thrown inside this catch is not caught by the sibling catch
                // below, so it reaches the caller directly.
                if (enfex.InnerException.Message.Contains("404")) //NOT FOUND
                    throw new ArgumentException("Face " + userUID + " does not exist");

                else
                    _emaLockingConnection.HandleException(enfex);

            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }

            return faceList; ;
        }

        /// <summary>
        /// Returns null when an error is handled without a throw.
        /// </summary>
        public Face GetFace(string faceUID, int subId)
        {
            Face face = null;

            try
            {
                CheckConnection();

                FaceData response = _emaLockingConnection.Client.GetFace(_emaLockingConnection.LockUID, faceUID, subId);
                face = ConvertFaceData(response);
            }
            catch (EndpointNotFoundException enfex)
            {
                if (enfex.InnerException.Message.Contains("404")) //NOT FOUND
                    throw new ArgumentException("Face uuid " + faceUID + ", subId " + subId + " does not exist");

                else
                    _emaLockingConnection.HandleException(enfex);

            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }

            return face;
        }

        public void AddFace(Face face)
        {
            try
            {
                CheckConnection();

                _emaLockingConnection.Client.AddFace(_emaLockingConnection.LockUID, ConvertFace(face));
            }
            catch (ProtocolException pex)
            {
                // A conflict on add becomes an ArgumentException that names the user ID; other
                // protocol errors go to HandleException.
                if (pex.Message.Contains("409")) //Conflict
                    throw new ArgumentException("Face " + face.UserID + " already exists");

                else
                    _emaLockingConnection.HandleException(pex);

            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }
        }

        public void DeleteFace(string faceUID, int subId)
        {
            try
            {
                CheckConnection();

                _emaLockingConnection.Client.DeleteFace(_emaLockingConnection.LockUID, faceUID, subId);
            }
            catch (EndpointNotFoundException enfex)
            {
                if (enfex.InnerException.Message.Contains("404")) //NOT FOUND
                    throw new ArgumentException("Face " + faceUID + " does not exist");

                else
                    _emaLockingConnection.HandleException(enfex);
            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }
        }

        /// <summary>
        /// The face's UserID and SubId pick the record to update, and they are also part of the
        /// body. Not-found is detected from the ProtocolException message here, not from
        /// EndpointNotFoundException as in the get and delete methods.
        /// </summary>
        public void UpdateFace(Face face)
        {
            try
            {
                CheckConnection();

                _emaLockingConnection.Client.UpdateFace(_emaLockingConnection.LockUID, face.UserID, face.SubId, ConvertFace(face));
            }
            catch (ProtocolException pex)
            {
                if (pex.Message.Contains("404")) //NOT FOUND
                    throw new ArgumentException("Face " + face.UserID + " does not exist");

                else
                    _emaLockingConnection.HandleException(pex);
            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }
        }

        /// <summary>
        /// Unlike the copy in CameraOperations, this one also sends FaceLEDState.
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
            faceData.FaceLEDState = face.FaceLEDState;

            if (face.EnrolFaceFeature != null && face.EnrolFaceFeature.FaceFeature != null)
            {
                faceData.FaceFeature = Convert.ToBase64String(face.EnrolFaceFeature.FaceFeature);
            }

            return faceData;
        }

        private Face ConvertFaceData(FaceData faceData)
        {
            // The size and score fields are narrowed by casts to int and float.
            Face face = new Face()
            {
                UserID = faceData.UserUUID,
                SubId = faceData.SubId,
                FaceEyeWidth = faceData.FaceEyeWidth,
                FaceFeatureSize = (int)faceData.FaceFeatureSize,
                FaceFrontalScore = (float)faceData.FaceFrontalScore,
                FaceLeftEyeX = faceData.FaceLeftEyeX,
                FaceRightEyeX = faceData.FaceRightEyeX,
                FaceRoll = (float)faceData.FaceRoll,
                FaceScore = (float)faceData.FaceScore,
                FaceLEDState = faceData.FaceLEDState,
                EnrolFaceFeature = CreateEnrolFaceFeature(faceData.FaceFeature)
            };

            return face;
        }

        /// <summary>
        /// A null or empty string still yields an EnrolFaceFeature, one that wraps null bytes, so
        /// ConvertFace later skips setting FaceFeature for it.
        /// </summary>
        private EnrolFaceFeature CreateEnrolFaceFeature(string faceFeatureAsBase64)
        {
            byte[] faceFeature = null;

            if (faceFeatureAsBase64 != null && faceFeatureAsBase64.Length > 0)
            {
                faceFeature = Convert.FromBase64String(faceFeatureAsBase64);
            }

            return new EnrolFaceFeature(faceFeature);
        }
    }
}
