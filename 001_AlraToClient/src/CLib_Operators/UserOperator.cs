using System.Collections.Generic;
using AlraTo.Client.Entities;

namespace AlraTo.Client.CLib_Operators
{
    /// <summary>
    /// Wraps the native device library for user, card, face and access-period records. Every public
    /// call first checks the lock state, then passes the lock's UID and routes the native return
    /// code through the locking connection.
    /// </summary>
    internal class UserOperator: OperatorBase
    {
        /// <summary>
        /// Create a new instance
        /// </summary>
		/// <param name="lockingConnection">a lockingConnection that has lockt a device</param>
        public UserOperator(UMXCLockingConnection lockingConnection)
        {
            // The connection must already hold the device lock, because each call passes its
            // LockUID to the native library.
            Init(lockingConnection);
        }

        /// <summary>
        /// Retrieves the userinfo list from the connectedhardware
        /// </summary>
        /// <returns>List of userinfo</returns>
        public List<UserInfo> GetUserInfoList()
        {
            CheckLockState();

            // An empty device yields an empty list, never null.
            var users = new List<UserInfo>();

            int pageNum = 1;
            // The buffer is reused for every page, so each page holds at most 50 entries and only
            // the first userInfo.Count of them are valid.
            var userArray = new USER_INFO_DATA[50];
            USER_INFO_DATA_INFO userInfo = new USER_INFO_DATA_INFO();

            do
            {
                // Pages are numbered from 1. The native call fills userArray and sets Count and
                // HasMore for that page.
                int ret = UMXPrevLib.umxc_getUserInfosPageSection(PrevHandle, IPAddress, LockUID, pageNum, userArray, ref userInfo);
                // This must run before Count is read, so a failed call never copies stale entries
                // left in the buffer from an earlier page.
                _lockingConnection.HandleException(ret);

                // Reading past Count would return records left over from a previous page.
                for (int loop = 0; loop < userInfo.Count; loop++)
                {
                    users.Add(ConvertUserInfoDataClass(userArray[loop]));
                }

                // The do-while always fetches at least page 1 and stops only when the device
                // clears HasMore.
                pageNum++;
            } while (userInfo.HasMore); //more

            return users;
        }

        /// <summary>
        /// Retrieves the userinfo of user from the connectedhardware
        /// </summary>
        /// <param name="uuid"></param>
        /// <returns>Userinfo</returns>
        public UserInfo GetUserInfoByUUID(string uuid)
        {
            CheckLockState();

            var userInfo = new USER_INFO_DATA();

            // A failed lookup, such as an unknown uuid, is reported only through ret, so
            // HandleException must run before the struct is converted.
            int ret = UMXPrevLib.umxc_getUserInfoByUUID(PrevHandle, IPAddress, LockUID, uuid, ref userInfo);
            _lockingConnection.HandleException(ret);

            return ConvertUserInfoDataClass(userInfo);
        }

        /// <summary>
        /// Retrieves the userinfo of user from the connectedhardware
        /// </summary>
        /// <param name="card">serial number of a card</param>
        /// <returns>Userinfo</returns>
        public UserInfo GetUserInfoByCard(string card)
        {
            CheckLockState();

            var userInfo = new USER_INFO_DATA();

            int ret = UMXPrevLib.umxc_getUserInfoByCard(PrevHandle, IPAddress, LockUID, card, ref userInfo);
            _lockingConnection.HandleException(ret);

            return ConvertUserInfoDataClass(userInfo);
        }

        /// <summary>
        /// Adds a user to the connectedhardware
        /// </summary>
        /// <param name="user">User</param>
        public void AddUser(User user)
        {
            CheckLockState();

            // This sends the whole user record in one native call, including subject, templates,
            // faces, user info and cards.
            int ret = UMXPrevLib.umxc_addUser(PrevHandle, IPAddress, LockUID, ConvertUserDataStruct(user));
            _lockingConnection.HandleException(ret);
        }

        /// <summary>
        /// Adds a user to the connectedhardware
        /// </summary>
        /// <param name="userinfo">Userinfo</param>
        public void AddUserInfo(UserInfo userinfo)
        {
            CheckLockState();

            int ret = UMXPrevLib.umxc_addUserInfo(PrevHandle, IPAddress, LockUID, ConvertUserInfoDataStruct(userinfo));
            _lockingConnection.HandleException(ret);
        }

        /// <summary>
        /// Updates a user with the userid
        /// </summary>
        /// <param name="userInfo">Userinfo that will be udated</param>
        public void UpdateUserInfoByUUID(UserInfo userInfo)
        {
            CheckLockState();

            // The record to update is picked by the UUID inside the converted struct, since no
            // separate key is passed.
            int ret = UMXPrevLib.umxc_updateUserInfo(PrevHandle, IPAddress, LockUID, ConvertUserInfoDataStruct(userInfo));
            _lockingConnection.HandleException(ret);
        }

        /// <summary>
        /// Deletes a user from the connectedhardware
        /// </summary>
        /// <param name="uuid"></param>
        public void DeleteUserInfoByUUID(string uuid)
        {
            CheckLockState();

            int ret = UMXPrevLib.umxc_deleteUserInfo(PrevHandle, IPAddress, LockUID, uuid);
            _lockingConnection.HandleException(ret);
        }

        /// <summary>
        /// Retrieves the user authentication time(period) of the user.
        /// </summary>
        /// <param name="uuid"></param>
        /// <returns>UserAuthPeriod that contains time(period)</returns>
        public UserAuthPeriod GetUserAuthPeriod(string uuid)
        {
            CheckLockState();

            var userAuthPeriod = new USER_AUTH_PERIOD_DATA();

            int ret = UMXPrevLib.umxc_getUserAuthPeriod(PrevHandle, IPAddress, LockUID, uuid, ref userAuthPeriod);
            _lockingConnection.HandleException(ret);

            return ConvertUserAuthPeriod(userAuthPeriod);
        }

        /// <summary>
        /// Sets the user authentication time(period) of the user.
        /// </summary>
        /// <param name="data">UserAuthPeriod object that contains userid, from datetime, to datetime, used(max number of usage)</param>
        public void SetUserAuthPeriod(UserAuthPeriod data)
        {
            CheckLockState();

            // Set and Update both send the full period record, so every field in data is written.
            int ret = UMXPrevLib.umxc_setUserAuthPeriod(PrevHandle, IPAddress, LockUID, ConvertUserAuthPeriod(data));
            _lockingConnection.HandleException(ret);
        }

        /// <summary>
        /// Updates the user authentication time(period) of the user.
        /// </summary>
        /// <param name="data">UserAuthPeriod object that contains userid, from datetime, to datetime, used(max number of usage)</param>
        public void UpdateUserAuthPeriod(UserAuthPeriod data)
        {
            CheckLockState();

            int ret = UMXPrevLib.umxc_updateUserAuthPeriod(PrevHandle, IPAddress, LockUID, ConvertUserAuthPeriod(data));
            _lockingConnection.HandleException(ret);
        }

        /// <summary>
        /// Deletes the user authentication time(period).
        /// </summary>
        /// <param name="uuid"></param>
        public void DeleteUserAuthPeriod(string uuid)
        {
            CheckLockState();

            int ret = UMXPrevLib.umxc_deleteUserAuthPeriod(PrevHandle, IPAddress, LockUID, uuid);
            _lockingConnection.HandleException(ret);
        }

        /// <summary>
        /// Retrieves a simple user list (userid/username) from the connectedhardware
        /// </summary>
        /// <returns>List of UserSimple</returns>
        public List<UserSimple> GetAllUsers()
        {
            CheckLockState();

            var users = new List<UserSimple>();

            int pageNum = 1;
            // This uses the same paging rule as GetUserInfoList: a buffer of 50 is reused, and
            // only the first count entries of each page are valid.
            var userArray = new USER_SIMPLE_DATA[50];
            USER_DATA_INFO userInfo = new USER_DATA_INFO();

            do
            {
                int ret = UMXPrevLib.umxc_getUsersPageSection(PrevHandle, IPAddress, LockUID, pageNum, userArray, ref userInfo);
                _lockingConnection.HandleException(ret);

                // This struct uses lowercase count and hasMore, unlike USER_INFO_DATA_INFO.
                for (int loop = 0; loop < userInfo.count; loop++)
                {
                    users.Add(ConvertUserDataClass(userArray[loop]));
                }

                pageNum++;
            } while (userInfo.hasMore); //more

            return users;
        }

        //Convert data type from client to API
        private USER_DATA ConvertUserDataStruct(User user)
        {
            // Builds the native user struct from the client entity. Subject and UserInfo must be
            // non-null because they are dereferenced unconditionally.
            var userData = new USER_DATA();
            userData.userUUID = user.UserUID;
            userData.subjectData = ConvertToSubjectStruct(user.Subject);

            // The native struct holds a fixed 5 face slots. faceCount tells the library how many
            // of them are filled.
            userData.facesData = new FACE_DATA[5];
            if (user.Faces != null)
            {
                // A list longer than 5 faces throws IndexOutOfRangeException.
                for (var loop = 0; loop < user.Faces.Count; loop++)
                {
                    userData.facesData[loop] = ConvertFaceStruct(user.Faces[loop]);
                    userData.faceCount++;
                }
            }

            userData.userInfoData = ConvertUserInfoDataStruct(user.UserInfo);

            // The card slots follow the same rule as faces: 5 fixed slots, with cardCount giving
            // how many are used.
            userData.cardInfoData = new CARD_INFO_DATA[5];
            if (user.Cards != null)
            {
                for (var loop = 0; loop < user.Cards.Count; loop++)
                {
                    userData.cardInfoData[loop] = ConvertCardStruct(user.Cards[loop]);
                    userData.cardCount++;
                }
            }

            return userData;
        }

        //Convert data type from client to API
        private USER_INFO_DATA ConvertUserInfoDataStruct(UserInfo userInfo)
        {
            // This is a one-to-one copy of the user-info fields. Adding a field means updating
            // ConvertUserInfoDataClass too.
            var userInfoData = new USER_INFO_DATA()
            {
                _userUUID = userInfo.UUID,
                _card = userInfo.Card,
                _pin = userInfo.Pin,
                _admin = userInfo.Admin,
                _groupIndex = userInfo.GroupIndex,
                _byPassCard = userInfo.ByPassCard,
                _indivisual = userInfo.Indivisual,
                _threeOutStatus = userInfo.ThreeOutStatus,
                _threeOutAccessAllowed = userInfo.ThreeOutAccessAllowed,
                _jobCode = userInfo.JobCode,
                _timeScheduleCode = userInfo.TimeScheduleCode,
                _apbStatus = userInfo.APBStatus,
                _message = userInfo.Message
            };

            return userInfoData;
        }

        //Convert data type from API to client
        private UserInfo ConvertUserInfoDataClass(USER_INFO_DATA userInfo)
        {
            var userInfoData = new UserInfo()
            {
                UUID = userInfo._userUUID,
                Card = userInfo._card,
                Pin = userInfo._pin,
                Admin = userInfo._admin,
                GroupIndex = userInfo._groupIndex,
                ByPassCard = userInfo._byPassCard,
                Indivisual = userInfo._indivisual,
                ThreeOutStatus = userInfo._threeOutStatus,
                ThreeOutAccessAllowed = userInfo._threeOutAccessAllowed,
                JobCode = userInfo._jobCode,
                TimeScheduleCode = userInfo._timeScheduleCode,
                APBStatus = userInfo._apbStatus,
                Message = userInfo._message
            };

            return userInfoData;
        }

        //Convert data type from API to client
        private UserSimple ConvertUserDataClass(USER_SIMPLE_DATA userdata)
        {
            var userinfo = new UserSimple()
            {
                UserUUID = userdata._userUUID,
                UserName = userdata._userName
            };

            return userinfo;
        }

        //Convert data type from API to client
        private UserAuthPeriod ConvertUserAuthPeriod(USER_AUTH_PERIOD_DATA data)
        {
            var period = new UserAuthPeriod()
            {
                UserUUID = data.userUUID,
                StartDateTime = data.startDT,
                EndDateTime = data.endDT,
                Used = data.used
            };

            return period;
        }

        //Convert data type from client to API
        private USER_AUTH_PERIOD_DATA ConvertUserAuthPeriod(UserAuthPeriod data)
        {
            var period = new USER_AUTH_PERIOD_DATA()
            {
                userUUID = data.UserUUID,
                startDT = data.StartDateTime,
                endDT = data.EndDateTime,
                used = data.Used
            };

            return period;
        }

        //Convert data type from client to API
        private SUBJECT_DATA ConvertToSubjectStruct(Subject subject)
        {
            var subjectData = new SUBJECT_DATA();
            // The record version is always sent as 0.
            subjectData.recordVersion = 0;
            subjectData.wiegandFacility = subject.WiegandFacility;
            subjectData.wiegandSite = subject.WiegandSite;
            subjectData.wiegandCode = subject.WiegandCode;
            subjectData.wiegandCustom = subject.WiegandCustom;
            subjectData.accessAllowed = subject.AccessAllowed;
            subjectData.userUUID = subject.SubjectUID;
            subjectData.firstName = subject.FirstName;
            subjectData.lastName = subject.LastName;
            subjectData.matchUntil = subject.MatchUntil;

            //Template
            subjectData.leftTemplate = new byte[4097];
            // Each template buffer has a fixed 4097 bytes. Unused bytes stay zero.
            subjectData.rightTemplate = new byte[4097];

            // The raw template is Base64-encoded and then turned back into bytes by
            // UMXUtil.GetByte, so the bytes copied are whatever GetByte produces from that text.
            var leftEyeTemplate = subject.EnrolTemplate != null && subject.EnrolTemplate.LeftEyeTemplate != null
                                      ? System.Convert.ToBase64String(subject.EnrolTemplate.LeftEyeTemplate)
                                      : null;
            var rightEyeTemplate = subject.EnrolTemplate != null && subject.EnrolTemplate.RightEyeTemplate != null
                                       ? System.Convert.ToBase64String(subject.EnrolTemplate.RightEyeTemplate)
                                       : null;

            if (!string.IsNullOrEmpty(leftEyeTemplate))
            {
                byte[] left = UMXUtil.GetByte(leftEyeTemplate);
                // BlockCopy throws ArgumentException if the converted template is longer than 4097
                // bytes.
                System.Buffer.BlockCopy(left, 0, subjectData.leftTemplate, 0, left.Length);
            }

            if (!string.IsNullOrEmpty(rightEyeTemplate))
            {
                byte[] right = UMXUtil.GetByte(rightEyeTemplate);
                System.Buffer.BlockCopy(right, 0, subjectData.rightTemplate, 0, right.Length);
            }

            //image path
            subjectData.leftImagePath = ""; //Do not support
            // Image paths, timestamps and seqUID are sent as empty strings to the native side.
            subjectData.rightImagePath = "";//Do not support

            //date time
            subjectData.insertTime = ""; //Do not support
            subjectData.updateTime = ""; //Do not support

            //seq
            subjectData.seqUID = "";

            return subjectData;
        }

        //Convert data type from client to API
        private FACE_DATA ConvertFaceStruct(Face face)
        {
            var faceData = new FACE_DATA();

            // Copies the face metrics one-to-one into the native face struct.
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

            if (face.EnrolFaceFeature != null && face.EnrolFaceFeature.FaceFeature != null)
            {
                // A face with no feature leaves faceFeature null.
                faceData.faceFeature = new byte[8193];
                // Up to 8193 bytes are copied. A shorter source feature leaves the remaining bytes zero.
                System.Buffer.BlockCopy(face.EnrolFaceFeature.FaceFeature, 0, faceData.faceFeature, 0,
                                        System.Math.Min(face.EnrolFaceFeature.FaceFeature.Length, 8193));
            }

            return faceData;
        }

        //Convert data type from client to API
        private CARD_INFO_DATA ConvertCardStruct(Entities.Card card)
        {
            // The card serial number goes into the cardData field.
            var cardData = new CARD_INFO_DATA()
            {
                subId = card.SubID,
                userUUID = card.UserUID,
                cardData = card.SerialNo,
                remark = card.Remark
            };
            
            return cardData;
        }
    }
}
