/*
 * Sends add and delete user requests for a locked device through the client on the stored locking
 * connection, passing that connection's LockUID on each call. AddUser flattens an Entities.User
 * into one UserData packet holding subject fields, Base64 eye templates, face and card lists and
 * the user-info flags. In each public method the connection check, the conversion and the client
 * call share one try block, so failures from any of them reach the connection's HandleException.
 * AddUser alone turns a protocol error whose message contains "409" into an ArgumentException
 * naming the duplicate uuid.
 */
using AlraTo.Client.Entities;
using AlraTo.Client.Packets;
using System;
using System.Collections.Generic;
using System.Linq;
using System.ServiceModel;


namespace AlraTo.Client.Operators
{
    internal class UserOperations : OperationsBase
    {
        /// <summary>
        /// Create a new instance
        /// </summary>
        /// <param name="emaLockingConnection">a lockingConnection that has lockt a device</param>
        public UserOperations(UMXLockingConnection emaLockingConnection)
        {
            // Both methods read Client and LockUID from this stored connection.
            _emaLockingConnection = emaLockingConnection;
        }

        /// <summary>
        /// Adds a user to the connectedhardware
        /// </summary>
        /// <param name="user">User</param>
        public void AddUser(Entities.User user)
        {
            try
            {
                CheckConnection();
                // ConvertUser runs before anything is sent; a null Subject or UserInfo throws
                // here, lands in the general catch below, and no request reaches the device.
                _emaLockingConnection.Client.AddUser(_emaLockingConnection.LockUID, ConvertUser(user));
            }
            catch (ProtocolException protocolException)
            {
                if (protocolException.Message.Contains("409"))
                {
                    // Thrown from a catch clause, so the sibling catch (Exception) does not see it
                    // and it reaches the caller instead of HandleException.
                    throw new ArgumentException("User uuid " + user.UserUID + " already exists");
                }
                // Any other protocol error goes to the shared handler.
                _emaLockingConnection.HandleException(protocolException);
            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }


        }

        /// <summary>
        /// Deletes a user from the connectedhardware
        /// </summary>
        /// <param name="uuid"></param>
        public void DeleteUser(string uuid)
        {
            try
            {
                CheckConnection();
                // The uuid goes to the device unchanged.
                _emaLockingConnection.Client.DeleteUser(_emaLockingConnection.LockUID, uuid);
            }
            catch (ProtocolException e)
            {
                _emaLockingConnection.HandleException(e);
            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }
        }

        /// <summary>
        /// Copies values only; user.Subject and user.UserInfo must be non-null, while Faces, Cards,
        /// EnrolTemplate and each eye template may be null.
        /// </summary>
        private UserData ConvertUser(Entities.User user)
        {
            UserData userData = new UserData();
            userData.UserUUID = user.UserUID;
            // RecordVersion is sent as 0 for every user.
            userData.RecordVersion = 0;
            userData.FirstName = user.Subject.FirstName;
            userData.LastName = user.Subject.LastName;
            userData.WiegandFacility = user.Subject.WiegandFacility;
            userData.WiegandSite = user.Subject.WiegandSite;
            userData.WiegandCode = user.Subject.WiegandCode;
            userData.WiegandCustom = user.Subject.WiegandCustom;
            
            // Each eye is encoded on its own: with only a left template, LeftEyeTemplate gets
            // Base64 text and RightEyeTemplate is left untouched.
            if (user.Subject.EnrolTemplate!=null)
            {
                if (user.Subject.EnrolTemplate.LeftEyeTemplate != null)
                {
                    userData.LeftEyeTemplate = Convert.ToBase64String(user.Subject.EnrolTemplate.LeftEyeTemplate);
                }
                if (user.Subject.EnrolTemplate.RightEyeTemplate != null)
                {
                    userData.RightEyeTemplate = Convert.ToBase64String(user.Subject.EnrolTemplate.RightEyeTemplate);
                }
            }

            userData.MatchUntil = user.Subject.MatchUntil;
            userData.AccessAllowed = user.Subject.AccessAllowed;

            userData.LeftImagePath = user.LeftImagePath;
            userData.RightImagePath = user.RightImagePath;



            userData.faces = new List<UserFaceData>();
            // ConvertFaceDatas returns null for a null Faces list, so faces ends up null,
            // replacing the empty list made just above.
            userData.faces = ConvertFaceDatas(user.Faces);

            userData.Card = user.UserInfo.Card;
            userData.Pin = user.UserInfo.Pin;

            userData.Admin = user.UserInfo.Admin;
            userData.GroupIndex = user.UserInfo.GroupIndex;
            userData.ByPassCard = user.UserInfo.ByPassCard;
            userData.Indivisual = user.UserInfo.Indivisual;
            userData.ThreeOutStatus = user.UserInfo.ThreeOutStatus;
            userData.ThreeOutAccessAllowed = user.UserInfo.ThreeOutAccessAllowed;
            userData.JobCode = user.UserInfo.JobCode;
            userData.TimeScheduleCode = user.UserInfo.TimeScheduleCode;
            userData.APBStatus = user.UserInfo.APBStatus;
            userData.Message = user.UserInfo.Message;

            userData.cards = new List<UserCardData>();
            // Likewise a null Cards list leaves cards null, and an empty one gives an empty list.
            userData.cards =  ConvertCardDatss(user.Cards);


            return userData;
        }

        private List<UserFaceData> ConvertFaceDatas(List<Face> faces)
        {
            if (faces == null)
            {
                return null;
            }

            var userFaces = new List<UserFaceData>();
            UserFaceData userFaceData;

            foreach (Face face in faces)
            {
                userFaceData = new UserFaceData();
                userFaceData.SubID = face.SubId;
                userFaceData.FaceEyeWidth = face.FaceEyeWidth;
                userFaceData.FaceFeatureSize = face.FaceFeatureSize;
                userFaceData.FaceFrontalScore = face.FaceFrontalScore;
                userFaceData.FaceLeftEyeX = face.FaceLeftEyeX;
                userFaceData.FaceRightEyeX = face.FaceRightEyeX;
                userFaceData.FaceRoll = face.FaceRoll;
                userFaceData.FaceScore = face.FaceScore;
                userFaceData.FaceLEDState = face.FaceLEDState;

                if (face.EnrolFaceFeature != null && face.EnrolFaceFeature.FaceFeature != null)
                {
                    // Without an EnrolFaceFeature or its bytes, FaceFeature stays unset while the
                    // numeric face fields are still copied.
                    userFaceData.FaceFeature = Convert.ToBase64String(face.EnrolFaceFeature.FaceFeature);
                }

                userFaces.Add(userFaceData);
            }

            return userFaces;
        }

        private List<UserCardData> ConvertCardDatss(List<Card> cards)
        {
            if (cards == null)
            {
                return null;
            }

            var userCards = new List<UserCardData>();
            UserCardData usercarDdata;

            foreach (Card card in cards)
            {
                usercarDdata = new UserCardData();
                // Only SubID, SerialNo and Remark are copied; SerialNo becomes Card.
                usercarDdata.SubID = card.SubID;
                usercarDdata.Card = card.SerialNo;
                usercarDdata.Remark = card.Remark;

                userCards.Add(usercarDdata);
            }

            return userCards;
        }

        

    }
}
