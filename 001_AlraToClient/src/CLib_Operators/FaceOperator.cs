/*
 * Reads, adds, updates and deletes face enrolment records on a lock. Each call goes through the
 * native library after CheckLockState and passes its return code to HandleException. Two private
 * converters copy fields one by one between the managed Face entity and the native FACE_DATA
 * struct. Add and update convert Face into FACE_DATA, and the lookup by user ID converts each
 * returned struct back into a Face. The face feature travels as a fixed-size byte buffer.
 */
using AlraTo.Client.Entities;
using System.Collections.Generic;

namespace AlraTo.Client.CLib_Operators
{
    internal class FaceOperator : OperatorBase
    {
        public FaceOperator(UMXCLockingConnection lockingConnection)
        {
            this.Init(lockingConnection);
        }
        public List<Face> GetAllFaces()
        {
            this.CheckLockState();

            FACE_DATA_COLLECTION faceCol = new FACE_DATA_COLLECTION();
            int status = UMXPrevLib.umxc_getFaces(this.PrevHandle, this.IPAddress, this.LockUID, ref faceCol);
            this._lockingConnection.HandleException(status);
            return null;
        }

        public List<Face> GetFaces(string faceUID)
        {
            this.CheckLockState();

            List<Face> faceList = new List<Face>();
            FACE_DATA_COLLECTION faceCol = new FACE_DATA_COLLECTION();
            // Faces are looked up by user ID; one user can have several entries that differ by
            // subId.
            int status = UMXPrevLib.umxc_getFacesByUUID(this.PrevHandle, this.IPAddress, this.LockUID, faceUID, ref faceCol);
            this._lockingConnection.HandleException(status);
            // Only the first count entries of the native array are used; a count of zero gives an
            // empty list rather than null.
            for (int i = 0; i < faceCol.count; i++)
                faceList.Add(ConvertFaceClass(faceCol.faces[i]));

            return faceList;
        }
        public void AddFace(Face face)
        {
            this.CheckLockState();

            int status = UMXPrevLib.umxc_addFace(this.PrevHandle, this.IPAddress, this.LockUID, ConvertFaceStruct(face));
            this._lockingConnection.HandleException(status);
        }

        /// <summary>
        /// The face is identified by the user ID together with subId.
        /// </summary>
        public void DeleteFace(string faceUID, int subId)
        {
            this.CheckLockState();

            int status = UMXPrevLib.umxc_deleteFace(this.PrevHandle, this.IPAddress, this.LockUID, faceUID, subId);
            this._lockingConnection.HandleException(status);
        }

        public void UpdateFace(Face face)
        {
            this.CheckLockState();

            int status = UMXPrevLib.umxc_updateFace(this.PrevHandle, this.IPAddress, this.LockUID, ConvertFaceStruct(face));
            this._lockingConnection.HandleException(status);
        }

        private FACE_DATA ConvertFaceStruct(Face face)
        {
            FACE_DATA faceData = new FACE_DATA();
            faceData.userUUID = face.UserID;
            faceData.subId = face.SubId;
            faceData.faceEyeWidth = face.FaceEyeWidth;
            faceData.faceFeatureSize = face.FaceFeatureSize;
            faceData.faceFrontalScore = face.FaceFrontalScore;
            faceData.faceLeftEyeX = face.FaceLeftEyeX;
            faceData.faceRightEyeX = face.FaceRightEyeX;
            faceData.faceRoll = face.FaceRoll;
            faceData.faceScore = face.FaceScore;
            faceData.faceLEDState = face.FaceLEDState;
            // When the enrolment feature or its bytes are null, faceFeature keeps the struct's
            // default.
            if (face.EnrolFaceFeature != null && face.EnrolFaceFeature.FaceFeature != null)
            {
                // The feature buffer is always 8193 bytes; a shorter source feature leaves the
                // remaining bytes zero.
                faceData.faceFeature = new byte[8193];
                // Features longer than the buffer are cut off. For example, 9000 source bytes copy
                // only the first 8193.
                System.Buffer.BlockCopy(face.EnrolFaceFeature.FaceFeature, 0, faceData.faceFeature, 0, System.Math.Min(face.EnrolFaceFeature.FaceFeature.Length, 8193));
            }

            return faceData;
        }

        private Face ConvertFaceClass(FACE_DATA faceData)
        {
            Face f = new Face();
            f.UserID = faceData.userUUID;
            f.SubId = faceData.subId;
            f.FaceEyeWidth = faceData.faceEyeWidth;
            f.FaceFeatureSize = faceData.faceFeatureSize;
            f.FaceFrontalScore = faceData.faceFrontalScore;
            f.FaceLeftEyeX = faceData.faceLeftEyeX;
            f.FaceRightEyeX = faceData.faceRightEyeX;
            f.FaceRoll = faceData.faceRoll;
            f.FaceScore = faceData.faceScore;
            f.FaceLEDState = faceData.faceLEDState;
            // The feature bytes are wrapped as returned, including any zero padding at the end of
            // the fixed buffer.
            f.EnrolFaceFeature = new EnrolFaceFeature(faceData.faceFeature);

            return f;
        }
    }
}
