/*
 * Manages a lock's user records, each user's authorization period and user-schedule links through
 * the connection's Client, using the connection's LockUID on every call. Each public method calls
 * CheckConnection, makes one client call and converts between UserInfo-style entities and their
 * packet types with the private Convert methods. A 404, or a 409 on add, found in the exception
 * message is rethrown as an ArgumentException; every other failure goes to the connection's
 * HandleException. GetAllUserInfo alone makes several calls, reading pages until the server
 * reports no more.
 */
namespace AlraTo.Client.Operators
{
    using System;
    using System.Collections.Generic;
    using System.ServiceModel;
    using AlraTo.Client.Entities;
    using AlraTo.Client.Packets;

    /// <summary>
    /// Keeps no state of its own beyond the connection set in the constructor.
    /// </summary>
    internal class UserInfoOperations : OperationsBase
    {
        /// <summary>
        /// Stores the connection in the base-class field used by every call and every error path
        /// below.
        /// </summary>
        public UserInfoOperations(UMXLockingConnection emaLockingConnection)
        {
            this._emaLockingConnection = emaLockingConnection;
        }

        /// <summary>
        /// Collects users page by page and returns them in one list. If HandleException returns
        /// after a failure, the pages read so far are still returned.
        /// </summary>
        public List<UserInfo> GetAllUserInfo()
        {
            List<UserInfo> userInfos = new List<UserInfo>();
            try
            {
                this.CheckConnection();
                // Pages are numbered from 1, and the number goes up by one after each page read.
                int index = 1;
                bool hasMoreData = true;
                while (hasMoreData)
                {
                    CommonCollectionResponseData<UserInfoData> userInfoDatas = _emaLockingConnection.Client.GetAllUserInfo(
                        _emaLockingConnection.LockUID, index);

                    // A null response or null Items ends the loop as if no more data remained, so
                    // it cannot loop forever on an empty reply.
                    if (userInfoDatas != null && userInfoDatas.Items != null)
                    {
                        foreach (UserInfoData userinfoData in userInfoDatas.Items)
                        {
                            userInfos.Add(this.ConvertUserInfoData(userinfoData));
                        }

                        // The server's HasMore flag decides whether to continue. For example, page
                        // 1 with HasMore true and page 2 with HasMore false make exactly two
                        // calls.
                        hasMoreData = userInfoDatas.HasMore;
                        index++;
                    }
                    else
                    {
                        hasMoreData = false;
                    }
                }
            }
            catch (Exception e)
            {
                this._emaLockingConnection.HandleException(e);
            }

            return userInfos;
        }

        /// <summary>
        /// Returns one user, or null when HandleException handles a failure and returns. A missing
        /// user becomes an ArgumentException.
        /// </summary>
        public UserInfo GetUserInfoByUUID(string uuid)
        {
            UserInfo userInfo = null;
            try
            {
                this.CheckConnection();
                UserInfoData data = _emaLockingConnection.Client.GetUserInfoByUUID(_emaLockingConnection.LockUID, uuid);
                userInfo = this.ConvertUserInfoData(data);
            }
            catch (EndpointNotFoundException e)
            {
                // Not-found is detected from the inner exception's message, so it depends on the
                // inner exception's text containing "404".
                if (e.InnerException.Message.Contains("404"))
                {
                    throw new ArgumentException("UserInfo uuid " + uuid + " does not exist");
                }
                else
                {
                    this._emaLockingConnection.HandleException(e);
                }
                    
            }
            catch (Exception e)
            {
                this._emaLockingConnection.HandleException(e);
            }

            return userInfo;
        }

        /// <summary>
        /// Same as the lookup by UUID, but keyed by card value, which is passed to the client
        /// unchanged.
        /// </summary>
        public UserInfo GetUserInfoByCard(string card)
        {
            UserInfo userInfo = null;
            try
            {
                this.CheckConnection();
                UserInfoData data = _emaLockingConnection.Client.GetUserInfoByCard(_emaLockingConnection.LockUID, card);
                userInfo = this.ConvertUserInfoData(data);
            }
            catch (EndpointNotFoundException e)
            {
                if (e.InnerException.Message.Contains("404"))
                {
                    throw new ArgumentException("UserInfo card " + card + " does not exist");
                }
                else
                {
                    this._emaLockingConnection.HandleException(e);
                }
            }
            catch (Exception e)
            {
                this._emaLockingConnection.HandleException(e);
            }

            return userInfo;
        }

        /// <summary>
        /// Creates one user from the converted entity. A conflict (409 in the message) is reported
        /// as a duplicate UUID.
        /// </summary>
        public void AddUserInfo(UserInfo userInfo)
        {
            try
            {
                this.CheckConnection();
                _emaLockingConnection.Client.AddUserInfo(_emaLockingConnection.LockUID, ConvertUserInfo(userInfo));
            }
            catch (ProtocolException e)
            {
                if(e.Message.Contains("409"))
                {
                    throw new ArgumentException("UserInfo uuid " + userInfo.UUID + " already exists");
                }
                else
                {
                    this._emaLockingConnection.HandleException(e);
                }
            }
            catch (Exception e)
            {
                this._emaLockingConnection.HandleException(e);
            }
        }

        /// <summary>
        /// Deletes by UUID; not-found arrives as an EndpointNotFoundException and is checked in the
        /// inner exception.
        /// </summary>
        public void DeleteUserInfoByUUID(string uuid)
        {
            try
            {
                this.CheckConnection();
                _emaLockingConnection.Client.DeleteUserInfoByUUID(_emaLockingConnection.LockUID, uuid);
            }
            catch (EndpointNotFoundException e)
            {
                if (e.InnerException.Message.Contains("404"))
                {
                    throw new ArgumentException("UserInfo uuid " + uuid + " does not exist");
                }
                else
                {
                    this._emaLockingConnection.HandleException(e);
                }
            }
            catch (Exception e)
            {
                this._emaLockingConnection.HandleException(e);
            }
        }

        /// <summary>
        /// Updates by the entity's own UUID, which is sent both as the key and inside the converted
        /// body.
        /// </summary>
        public void UpdateUserInfoByUUID(UserInfo userInfo)
        {
            try
            {
               this.CheckConnection();
                _emaLockingConnection.Client.UpdateUserInfoByUUID(_emaLockingConnection.LockUID, userInfo.UUID, ConvertUserInfo(userInfo));
            }
            catch (ProtocolException e)
            {
                if (e.Message.Contains("404"))
                {
                    throw new ArgumentException("UserInfo uuid " + userInfo.UUID + " does not exist");
                }
                else
                {
                    this._emaLockingConnection.HandleException(e);
                }
            }
            catch (Exception e)
            {
                this._emaLockingConnection.HandleException(e);
            }
        }

        /// <summary>
        /// Returns the user's authorization period, or null when the server returns nothing.
        /// </summary>
        public UserAuthPeriod GetUserAuthPeriod(string uuid)
        {
            UserAuthPeriod specialModeData = null;
            try
            {
                this.CheckConnection();
                UserAuthPeriodData data = _emaLockingConnection.Client.GetUserAuthPeriod(_emaLockingConnection.LockUID, uuid);

                // A null response returns early without conversion, so ConvertUserAuthPeriodData
                // never receives null.
                if(data == null)
                {
                    return null;
                }

                return this.ConvertUserAuthPeriodData(data);
            }
            catch (ProtocolException e)
            {
                if (e.Message.Contains("404"))
                {
                    throw new ArgumentException("UserInfo uuid " + uuid + " does not exist");
                }
                else
                {
                    this._emaLockingConnection.HandleException(e);
                }
            }
            catch (Exception e)
            {
                this._emaLockingConnection.HandleException(e);
            }

            // Reached only after HandleException returns from a failure; the value is then still
            // null.
            return specialModeData;
        }

        /// <summary>
        /// Builds the period packet from the raw strings and the used value without validating
        /// them; UpdateUserAuthPeriod builds the same packet and differs only in the client call.
        /// </summary>
        public void SetUserAuthPeriod(string uuid, string from, string to, int used)
        {
            try
            {
                this.CheckConnection();
                UserAuthPeriodData specialModeData = new UserAuthPeriodData();
                specialModeData.UserUUID = uuid;
                specialModeData.StartDateTime = from;
                specialModeData.EndDateTime = to;
                specialModeData.Used = used;
                _emaLockingConnection.Client.SetUserAuthPeriod(_emaLockingConnection.LockUID, specialModeData);
            }
            catch (ProtocolException e)
            {
                if (e.Message.Contains("404"))
                {
                    throw new ArgumentException("UserInfo uuid " + uuid + " does not exist");
                }
                else
                {
                    this._emaLockingConnection.HandleException(e);
                }
            }
            catch (Exception e)
            {
                this._emaLockingConnection.HandleException(e);
            }
        }

        /// <summary>
        /// Same payload as SetUserAuthPeriod, sent to the update endpoint; a 404 means the UUID is
        /// unknown.
        /// </summary>
        public void UpdateUserAuthPeriod(string uuid, string from, string to, int used)
        {
            try
            {
                this.CheckConnection();
                UserAuthPeriodData specialModeData = new UserAuthPeriodData();
                specialModeData.UserUUID = uuid;
                specialModeData.StartDateTime = from;
                specialModeData.EndDateTime = to;
                specialModeData.Used = used;
                _emaLockingConnection.Client.UpdateUserAuthPeriod(_emaLockingConnection.LockUID, specialModeData);
            }
            catch (ProtocolException e)
            {
                if (e.Message.Contains("404"))
                {
                    throw new ArgumentException("UserInfo uuid " + uuid + " does not exist");
                }
                else
                {
                    this._emaLockingConnection.HandleException(e);
                }
            }
            catch (Exception e)
            {
                this._emaLockingConnection.HandleException(e);
            }
        }

        /// <summary>
        /// Removes the authorization period for one user, with the same 404 translation as the
        /// other period calls.
        /// </summary>
        public void DeleteUserAuthPeriod(string uuid)
        {
            try
            {
                this.CheckConnection();
                _emaLockingConnection.Client.DeleteUserAuthPeriod(_emaLockingConnection.LockUID, uuid);
            }
            catch (ProtocolException e)
            {
                if (e.Message.Contains("404"))
                {
                    throw new ArgumentException("UserInfo uuid " + uuid + " does not exist");
                }
                else
                {
                    this._emaLockingConnection.HandleException(e);
                }
            }
            catch (Exception e)
            {
                this._emaLockingConnection.HandleException(e);
            }
        }

        /// <summary>
        /// Sends all user-schedule links in one request; each entry's UserID becomes the packet's
        /// UserUUID.
        /// </summary>
        public void UpdateUserSchedule(List<UserSchedule> userScheduleData)
        {
            try
            {
                this.CheckConnection();
                UserScheduleDataEx uScheduleDataList = new UserScheduleDataEx();
                uScheduleDataList.ItemSize = userScheduleData.Count;
                // ItemSize and the users array both follow the input count, so an empty list sends
                // zero entries.
                uScheduleDataList.users = new UserScheduleData[uScheduleDataList.ItemSize];
                for (int i = 0; i < uScheduleDataList.ItemSize; i++)
                {
                    uScheduleDataList.users[i] = new UserScheduleData
                    {
                        UserUUID = userScheduleData[i].UserID,
                        Schedule = userScheduleData[i].Schedule
                    };
                }
                _emaLockingConnection.Client.UpdateUserSchedule(_emaLockingConnection.LockUID, uScheduleDataList);
            }
            catch (ProtocolException e)
            {
                if (e.Message.Contains("404"))
                {
                    throw new ArgumentException("UserInfo schedule  does not exist");
                }
                else
                {
                    this._emaLockingConnection.HandleException(e);
                }
            }
            catch (Exception e)
            {
                this._emaLockingConnection.HandleException(e);
            }
        }

        /// <summary>
        /// Copies each field straight across; UUID becoming UserUUID is the only renamed field.
        /// </summary>
        private UserInfoData ConvertUserInfo(UserInfo userInfo)
        {
            UserInfoData uData = new UserInfoData();
            uData.UserUUID = userInfo.UUID;
            uData.Card = userInfo.Card;
            uData.Pin = userInfo.Pin;
            uData.Admin = userInfo.Admin;
            uData.GroupIndex = userInfo.GroupIndex;
            uData.ByPassCard = userInfo.ByPassCard;
            uData.Indivisual = userInfo.Indivisual;
            uData.ThreeOutStatus = userInfo.ThreeOutStatus;
            uData.ThreeOutAccessAllowed = userInfo.ThreeOutAccessAllowed;
            uData.JobCode = userInfo.JobCode;
            uData.TimeScheduleCode = userInfo.TimeScheduleCode;
            uData.APBStatus = userInfo.APBStatus;
            uData.Message = userInfo.Message;

            return uData;
        }

        /// <summary>
        /// The exact inverse of ConvertUserInfo, so a user read back from the server keeps every
        /// field that was sent.
        /// </summary>
        private UserInfo ConvertUserInfoData(UserInfoData userInfoData)
        {
            UserInfo userInfo = new UserInfo();
            userInfo.UUID = userInfoData.UserUUID;
            userInfo.Card = userInfoData.Card;
            userInfo.Pin = userInfoData.Pin;
            userInfo.Admin = userInfoData.Admin;
            userInfo.GroupIndex = userInfoData.GroupIndex;
            userInfo.ByPassCard = userInfoData.ByPassCard;
            userInfo.Indivisual = userInfoData.Indivisual;
            userInfo.ThreeOutStatus = userInfoData.ThreeOutStatus;
            userInfo.ThreeOutAccessAllowed = userInfoData.ThreeOutAccessAllowed;
            userInfo.JobCode = userInfoData.JobCode;
            userInfo.TimeScheduleCode = userInfoData.TimeScheduleCode;
            userInfo.APBStatus = userInfoData.APBStatus;
            userInfo.Message = userInfoData.Message;
            return userInfo;
        }

        /// <summary>
        /// Copies the four period fields unchanged, keeping the start and end date-times as the
        /// strings received.
        /// </summary>
        private UserAuthPeriod ConvertUserAuthPeriodData(UserAuthPeriodData infoData)
        {
            var specialMode = new UserAuthPeriod();
            specialMode.UserUUID = infoData.UserUUID;
            specialMode.StartDateTime = infoData.StartDateTime;
            specialMode.EndDateTime = infoData.EndDateTime;
            specialMode.Used = infoData.Used;

            return specialMode;
        }       
    }
}
