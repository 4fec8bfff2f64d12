/*
 * Provides list-based operations on a lock's schedule data: schedule times (carried as
 * ScheduleTypeData), schedule entries (ScheduleInfoData), special days, the device schedule and a
 * few demo endpoints. Each public method first calls CheckConnection, then makes one call on the
 * connection's Client, always passing the connection's LockUID. The private Convert methods turn
 * client entities into packet types and back, mapping enum values to the string codes "0", "1" and
 * "2". Failures are passed to the connection's HandleException, except that a "404" found in the
 * exception message becomes an ArgumentException thrown to the caller. Getters and adders start
 * from an empty list, so if HandleException returns, the caller gets whatever was collected before
 * the failure.
 */
namespace AlraTo.Client.Operators
{
    using System;
    using System.Collections.Generic;
    using AlraTo.Client.Entities;
    using AlraTo.Client.Packets;
    using System.ServiceModel;

    /// <summary>
    /// Holds no state of its own beyond the connection stored by the constructor; every call goes
    /// through that connection's Client and LockUID.
    /// </summary>
    internal class ScheduleOperations : OperationsBase
    {
        /// <summary>
        /// Stores the connection in the base-class field that every operation and error handler in
        /// this class reads, so it must not be null.
        /// </summary>
        public ScheduleOperations(UMXLockingConnection emaLockingConnection)
        {
            this._emaLockingConnection = emaLockingConnection;
        }

        #region ScheduleType
        /// <summary>
        /// Uses -1 as the "not given" value for both keys. GetScheduleTime() fetches all schedule
        /// types, GetScheduleTime(3) fetches ID 3, and GetScheduleTime(3, 2) fetches index 2 of ID
        /// 3. An index without an ID, as in GetScheduleTime(idx: 2), still goes to
        /// GetScheduleTypeByIdx, with id -1.
        /// </summary>
        public List<ScheduleTime> GetScheduleTime(int id = -1, int idx = -1)
        {
            List<ScheduleTime> scheduleTimeDatas = new List<ScheduleTime>();
            try
            {
                CheckConnection();
                CommonCollectionResponseData<ScheduleTypeData> result;
                // The branches are checked in order, so a set idx only matters once the
                // all-defaults case has been ruled out.
                if (id == -1 && idx == -1)
                {
                    result = _emaLockingConnection.Client.GetScheduleTypes(_emaLockingConnection.LockUID);
                }
                else if (idx == -1)
                {
                    result = _emaLockingConnection.Client.GetScheduleTypeByID(_emaLockingConnection.LockUID, id);
                }
                else
                {
                    result = _emaLockingConnection.Client.GetScheduleTypeByIdx(_emaLockingConnection.LockUID, id, idx);
                }

                // Each packet item is converted through ConvertScheduleType, so Operation codes
                // other than "0", "1" or "2" leave the entity's Operation at its default.
                foreach (var scheduleTimeData in result.Items)
                {
                    scheduleTimeDatas.Add(ConvertScheduleType(scheduleTimeData));
                }
            }
            catch (Exception e)
            {
                // Every exception lands here, including a not-found from the by-ID or by-index
                // calls; this method has no 404 translation.
                _emaLockingConnection.HandleException(e);
            }

            return scheduleTimeDatas;
        }

        /// <summary>
        /// Sends every given schedule time in one AddScheduleTypes request and returns the items
        /// the server sends back, not the input list.
        /// </summary>
        public List<ScheduleTime> AddScheduleTimes(List<ScheduleTime> datas)
        {
            List<ScheduleTime> scheduleTimeDatas = new List<ScheduleTime>();
            try
            {
                CheckConnection();
                ScheduleTypeDataEx scheduleTypeDatas = new ScheduleTypeDataEx();
                // ItemSize and the Items array both take the input count, so an empty list sends a
                // request with zero items.
                scheduleTypeDatas.ItemSize = datas.Count;
                scheduleTypeDatas.Items = new ScheduleTypeData[scheduleTypeDatas.ItemSize];
                for(int i = 0; i < scheduleTypeDatas.ItemSize; i++)
                {
                    // Operation is encoded inline: an enum value of 0 is sent as "0", Lock as "1",
                    // and any other value as "2". For example, Operation sends "2", and so would
                    // an undefined value such as 7.
                    scheduleTypeDatas.Items[i] = new ScheduleTypeData
                    {
                        Index = datas[i].Index,
                        ID = datas[i].ID,
                        StartTime = datas[i].StartTime,
                        EndTime = datas[i].EndTime,
                        Operation = (int)datas[i].Operation == 0 ? "0" : datas[i].Operation == Schedule_Operation_Mode.Lock ? "1" : "2"
                    };
                }
                var result = _emaLockingConnection.Client.AddScheduleTypes(_emaLockingConnection.LockUID, scheduleTypeDatas);
                // A null response leaves the returned list empty rather than failing.
                if (result != null)
                {
                    foreach (ScheduleTypeData scheduleTimeData in result.Items)
                    {
                        scheduleTimeDatas.Add(ConvertScheduleType(scheduleTimeData));
                    }
                }
            }
            catch (ProtocolException e)
            {
                // Only a ProtocolException whose message contains "404" is turned into an
                // ArgumentException. Because it is thrown from a catch clause, the later catch
                // (Exception) does not see it, so it reaches the caller.
                if (e.Message.Contains("404"))
                {
                    throw new ArgumentException("Schedule type does not exist");
                }
                else
                {
                    _emaLockingConnection.HandleException(e);
                }
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }

            return scheduleTimeDatas;
        }

        /// <summary>
        /// Sends one schedule time, converted by ConvertScheduleTypeData; the server locates it by
        /// the ID and Index carried inside the data.
        /// </summary>
        public void UpdateScheduleTime(ScheduleTime data)
        {
            try
            {
                CheckConnection();
                _emaLockingConnection.Client.UpdateScheduleType(_emaLockingConnection.LockUID, ConvertScheduleTypeData(data));
            }
            catch(ProtocolException e)
            {
                if (e.Message.Contains("404"))
                {
                    // The message reports the ID and Index taken from the data that was sent,
                    // since the call has no separate key arguments.
                    throw new ArgumentException(string.Format("Schedule ID:{0}, IDX:{1} does not exist", data.ID, data.Index));
                }
                else
                {
                    _emaLockingConnection.HandleException(e);
                }
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }
        }

        /// <summary>
        /// Uses the same -1 key rules as GetScheduleTime: no arguments deletes every schedule type,
        /// an ID alone deletes that ID, and both delete a single index.
        /// </summary>
        public void DeleteScheduleTime(int id = -1, int idx = -1)
        {
            try
            {
                CheckConnection();

                if (id == -1 && idx == -1)
                {
                    _emaLockingConnection.Client.DeleteScheduleTypes(_emaLockingConnection.LockUID);
                }
                else if (idx == -1)
                {
                    _emaLockingConnection.Client.DeleteScheduleTypeByID(_emaLockingConnection.LockUID, id );
                }
                else
                {
                    _emaLockingConnection.Client.DeleteScheduleTypeByIdx(_emaLockingConnection.LockUID, id, idx);
                }
            }
            catch (EndpointNotFoundException e)
            {
                // For deletes, not-found arrives as an EndpointNotFoundException, and the "404" is
                // searched for in the inner exception's message, not in the outer one.
                if (e.InnerException.Message.Contains("404"))
                {
                    // The message shows the raw arguments, so a delete by ID alone reports IDX:-1.
                    throw new ArgumentException(string.Format("Schedule Type ID:{0}, IDX:{1} does not exist", id, idx));
                }
                else
                {
                    _emaLockingConnection.HandleException(e);
                }
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }
        }

        #endregion

        #region Schedule

        /// <summary>
        /// Reads schedule entries using the same -1 defaults and branch order as GetScheduleTime,
        /// and converts each item with ConvertScheduleInfo.
        /// </summary>
        public List<Schedule> GetScheduleInfo(int id = -1, int idx = -1)
        {
            List<Schedule> schedules = new List<Schedule>();
            try
            {
                CheckConnection();
                
                CommonCollectionResponseData<ScheduleInfoData> result;
                if (id == -1 && idx == -1)
                {
                    result = _emaLockingConnection.Client.GetScheduleInfos(_emaLockingConnection.LockUID);
                }
                else if (idx == -1)
                {
                    result = _emaLockingConnection.Client.GetScheduleInfoByID(_emaLockingConnection.LockUID, id);
                }
                else
                {
                    result = _emaLockingConnection.Client.GetScheduleInfoByIdx(_emaLockingConnection.LockUID, id, idx);
                }

                foreach (var scheduleInfoData in result.Items)
                {
                    schedules.Add(ConvertScheduleInfo(scheduleInfoData));
                }
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }

            return schedules;
        }

        /// <summary>
        /// Sends all given schedule entries in a single AddScheduleInfos request and returns the
        /// server's echoed items, converted back to Schedule.
        /// </summary>
        public List<Schedule> AddScheduleInfos(List<Schedule> datas)
        {
            List<Schedule> schedules = new List<Schedule>();
            try
            {
                CheckConnection();
                ScheduleInfoDataEx scheduleInfoDatas = new ScheduleInfoDataEx();
                scheduleInfoDatas.ItemSize = datas.Count;
                scheduleInfoDatas.Items = new ScheduleInfoData[scheduleInfoDatas.ItemSize];
                
                for (int i = 0; i < scheduleInfoDatas.ItemSize; i++)
                {
                    // Type and Condition are reduced to two codes: an enum value of 0 is sent as
                    // "0" and every other value as "1". RepeatDay, ScheduleTime and StartDate are
                    // passed through unchanged.
                    scheduleInfoDatas.Items[i] = new ScheduleInfoData
                    {
                        ID = datas[i].ID,
                        Index = datas[i].Index,
                        ScheduleTime = datas[i].ScheduleTime,
                        Type = (int)datas[i].Type == 0 ? "0" : "1",
                        Condition = (int)datas[i].Condition == 0 ? "0" : "1",
                        RepeatDay = datas[i].RepeatDay,
                        StartDate = datas[i].StartDate
                    };
                }

                var result = _emaLockingConnection.Client.AddScheduleInfos(_emaLockingConnection.LockUID, scheduleInfoDatas);
                // When the response is null, the method returns an empty list.
                if(result != null)
                {
                    foreach (ScheduleInfoData scheduleInfoData in result.Items)
                    {
                        schedules.Add(ConvertScheduleInfo(scheduleInfoData));
                    }
                }
            }
            catch (ProtocolException e)
            {
                if (e.Message.Contains("404"))
                {
                    throw new ArgumentException("Schedule info does not exist");
                }
                else
                {
                    _emaLockingConnection.HandleException(e);
                }
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }

            return schedules;
        }

        /// <summary>
        /// Sends one schedule entry through ConvertScheduleInfoData, identified by the ID and Index
        /// inside it.
        /// </summary>
        public void UpdateScheduleInfo(Schedule data)
        {
            try
            {
                CheckConnection();
                _emaLockingConnection.Client.UpdateScheduleInfo(_emaLockingConnection.LockUID, ConvertScheduleInfoData(data));
            }
            catch (ProtocolException e)
            {
                if (e.Message.Contains("404"))
                {
                    throw new ArgumentException(string.Format("Schedule ID:{0}, IDX:{1} does not exist", data.ID, data.Index));
                }
                else
                {
                    _emaLockingConnection.HandleException(e);
                }
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }
        }

        /// <summary>
        /// Deletes schedule entries using the -1 defaults: nothing given deletes all, an ID alone
        /// deletes that ID, and both delete one index.
        /// </summary>
        public void DeleteScheduleInfo(int id = -1, int idx = -1)
        {
            try
            {
                CheckConnection();

                if (id == -1 && idx == -1)
                {
                    _emaLockingConnection.Client.DeleteScheduleInfos(_emaLockingConnection.LockUID);
                }
                else if (idx == -1)
                {
                    _emaLockingConnection.Client.DeleteScheduleInfoByID(_emaLockingConnection.LockUID, id);
                }
                else
                {
                    _emaLockingConnection.Client.DeleteScheduleInfoByIdx(_emaLockingConnection.LockUID, id, idx);
                }
            }
            catch (EndpointNotFoundException e)
            {
                if (e.InnerException.Message.Contains("404"))
                {
                    throw new ArgumentException(string.Format("Schedule ID:{0}, IDX:{1} does not exist", id, idx));
                }
                else
                {
                    _emaLockingConnection.HandleException(e);
                }
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }
        }

        #endregion

        #region SpecialDay

        /// <summary>
        /// Fetches every special day for the lock, without any filter.
        /// </summary>
        public List<SpecialDay> GetSpecialdayInfos()
        {
            List<SpecialDay> datas = new List<SpecialDay>();
            try
            {
                CheckConnection();

                var result = _emaLockingConnection.Client.GetSpecialDays(_emaLockingConnection.LockUID);

                foreach (var data in result.Items)
                {
                    datas.Add(ConvertSpecialday(data));
                }
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }

            return datas;
        }

        /// <summary>
        /// An empty or null date selects the lookup by type and uuid; any other string adds the
        /// date filter. Both are strings and are passed through unchecked.
        /// </summary>
        public List<SpecialDay> GetSpecialdayInfo(string type, string uuid, string date = "")
        {
            List<SpecialDay> datas = new List<SpecialDay>();
            try
            {
                CheckConnection();

                CommonCollectionResponseData<SpecialDayData> result;
                if (string.IsNullOrEmpty(date))
                {
                    result = _emaLockingConnection.Client.GetSpecialDay(_emaLockingConnection.LockUID, type, uuid);
                }
                else
                {
                    result = _emaLockingConnection.Client.GetSpecialDayByDate(_emaLockingConnection.LockUID, type, uuid, date);
                }

                foreach (var data in result.Items)
                {
                    datas.Add(ConvertSpecialday(data));
                }
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }

            return datas;
        }

        /// <summary>
        /// Builds one SpecialDayDataEx from the list, sends it with AddSpecialDays and returns the
        /// special days the server sends back.
        /// </summary>
        public List<SpecialDay> AddSpecialdayInfos(List<SpecialDay> datas)
        {
            List<SpecialDay> specialDays = new List<SpecialDay>();
            try
            {
                CheckConnection();

                SpecialDayDataEx specialDatas = new SpecialDayDataEx();
                specialDatas.ItemSize = datas.Count;
                specialDatas.Items = new SpecialDayData[specialDatas.ItemSize];
                for (int i = 0; i < specialDatas.ItemSize; i++)
                {
                    // Type 0 becomes "0" and any other value "1". The entity's Date and ScheduleTI
                    // fill the packet's Day and ScheduleType.
                    specialDatas.Items[i] = new SpecialDayData
                    {
                        Type = (int)datas[i].Type == 0 ? "0" : "1",
                        UserID = datas[i].UserID,
                        Day = datas[i].Date,
                        ScheduleType = datas[i].ScheduleTI
                    };
                }
                var result = _emaLockingConnection.Client.AddSpecialDays(_emaLockingConnection.LockUID, specialDatas);

                foreach (SpecialDayData data in result.Items)
                {
                    specialDays.Add(ConvertSpecialday(data));
                }
            }
            catch (ProtocolException e)
            {
                if (e.Message.Contains("404"))
                {
                    // A 404 here is reported as a missing schedule type, which the special days
                    // refer to through ScheduleType.
                    throw new ArgumentException("Schedule type does not exist");
                }
                else
                {
                    _emaLockingConnection.HandleException(e);
                }
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }

            return specialDays;
        }

        /// <summary>
        /// Sends one special day through ConvertSpecialdayData; the error message names its UserID.
        /// </summary>
        public void UpdateSpecialdayInfo(SpecialDay data)
        {
            try
            {
                CheckConnection();
                _emaLockingConnection.Client.UpdateSpecialDay(_emaLockingConnection.LockUID, ConvertSpecialdayData(data));
            }
            catch (ProtocolException e)
            {
                if (e.Message.Contains("404"))
                {
                    throw new ArgumentException(string.Format("SpcialDay UUID:{0} does not exist", data.UserID));
                }
                else
                {
                    _emaLockingConnection.HandleException(e);
                }
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }
        }

        /// <summary>
        /// Follows the same date rule as GetSpecialdayInfo: without a date, the delete is by type
        /// and uuid only; with a date, only that date is deleted.
        /// </summary>
        public void DeleteSpecialdayInfo(string type, string uuid, string date = "")
        {
            try
            {
                CheckConnection();

                if (string.IsNullOrEmpty(date))
                {
                    _emaLockingConnection.Client.DeleteSpecialDay(_emaLockingConnection.LockUID, type, uuid);
                }
                else
                {
                    _emaLockingConnection.Client.DeleteSpecialDayByDate(_emaLockingConnection.LockUID, type, uuid, date);
                }
            }
            catch (EndpointNotFoundException e)
            {
                if (e.InnerException.Message.Contains("404"))
                {
                    throw new ArgumentException(string.Format("SpecialDay UUID:{0} does not exist", uuid));
                }
                else
                {
                    _emaLockingConnection.HandleException(e);
                }
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }
        }

        #endregion

        #region DevieSchedule
        /// <summary>
        /// Sends a single integer schedule value for the device; this method does not check it.
        /// </summary>
        public void UpdateDeviceSchedule(int schedule)
        {
            try
            {
                CheckConnection();
                _emaLockingConnection.Client.UpdateDeviceSchedule(_emaLockingConnection.LockUID, schedule);
            }
            catch (ProtocolException e)
            {
                if (e.Message.Contains("404"))
                {
                    throw new ArgumentException("Device Schedule does not exist");
                }
                else
                {
                    _emaLockingConnection.HandleException(e);
                }
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }
        }

        /// <summary>
        /// Clears every kind of schedule data in one client call and has no 404 translation.
        /// </summary>
        public void DeleteAllSchedule()
        {
            try
            {
                CheckConnection();
                _emaLockingConnection.Client.DeleteAllSchedule(_emaLockingConnection.LockUID);
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }
        }

        #endregion

        #region Convert ScheduleType
        /// <summary>
        /// Copies Index, ID and the start and end times unchanged, then decodes the Operation
        /// string: "0" becomes Unlock, "1" Lock and "2" Operation.
        /// </summary>
        private ScheduleTime ConvertScheduleType(ScheduleTypeData data)
        {
            ScheduleTime scheduleTimeData = new ScheduleTime();
            scheduleTimeData.Index = data.Index;
            scheduleTimeData.ID = data.ID;
            scheduleTimeData.StartTime = data.StartTime;
            scheduleTimeData.EndTime = data.EndTime;
            // A code outside these three, including null, matches no branch and leaves Operation
            // at ScheduleTime's default.
            if (data.Operation == "0")
            {
                scheduleTimeData.Operation = Schedule_Operation_Mode.Unlock;
            }
            else if (data.Operation == "1")
            {
                scheduleTimeData.Operation = Schedule_Operation_Mode.Lock;
            }
            else if (data.Operation == "2")
            {
                scheduleTimeData.Operation = Schedule_Operation_Mode.Operation;
            }

            return scheduleTimeData;
        }

        /// <summary>
        /// Encodes Operation with separate checks: value 0 becomes "0", Lock "1" and Operation "2".
        /// </summary>
        private ScheduleTypeData ConvertScheduleTypeData(ScheduleTime data)
        {
            ScheduleTypeData scheduleTimeData = new ScheduleTypeData();
            scheduleTimeData.Index = data.Index;
            scheduleTimeData.ID = data.ID;
            scheduleTimeData.StartTime = data.StartTime;
            scheduleTimeData.EndTime = data.EndTime;
            // A value that is none of these three leaves the packet's Operation at whatever
            // ScheduleTypeData starts with, unlike the inline encoding in AddScheduleTimes, which
            // sends "2".
            if ((int)data.Operation == 0)
            {
                scheduleTimeData.Operation = "0";
            }
            else if (data.Operation == Schedule_Operation_Mode.Lock)
            {
                scheduleTimeData.Operation = "1";
            }
            else if (data.Operation == Schedule_Operation_Mode.Operation)
            {
                scheduleTimeData.Operation = "2";
            }

            return scheduleTimeData;
        }

        /// <summary>
        /// Reverses the two-code encoding used when sending schedule entries.
        /// </summary>
        private Schedule ConvertScheduleInfo(ScheduleInfoData data)
        {
            Schedule scheduleData = new Schedule();
            // Only "0" gives RepeatedSchedule; "1", any other string and null all give
            // OneTimeSchedule, and the same rule applies to Type below.
            scheduleData.Condition = data.Condition == "0" ? Schedule_Repeat_Type.RepeatedSchedule : Schedule_Repeat_Type.OneTimeSchedule;
            scheduleData.ID = data.ID;
            scheduleData.RepeatDay = data.RepeatDay;
            scheduleData.ScheduleTime = data.ScheduleTime;
            scheduleData.Index = data.Index;
            scheduleData.StartDate = data.StartDate;
            scheduleData.Type = data.Type == "0" ? Schedule_Type.Schedule : Schedule_Type.SpecialDay;

            return scheduleData;
        }

        /// <summary>
        /// Sends an enum value of 0 as "0" and any other value as "1", matching the inline encoding
        /// in AddScheduleInfos.
        /// </summary>
        private ScheduleInfoData ConvertScheduleInfoData(Schedule data)
        {
            ScheduleInfoData scheduleData = new ScheduleInfoData();
            scheduleData.Condition = (int)data.Condition == 0 ? "0" : "1";
            scheduleData.ID = data.ID;
            scheduleData.RepeatDay = data.RepeatDay;
            scheduleData.ScheduleTime = data.ScheduleTime;
            scheduleData.Index = data.Index;
            scheduleData.StartDate = data.StartDate;
            scheduleData.Type = (int)data.Type == 0 ? "0" : "1";

            return scheduleData;
        }
        #endregion

        #region Convert SpecialDay
        /// <summary>
        /// Decodes a special day: Type "0" becomes Schedule and anything else SpecialDay, and Day
        /// and ScheduleType are renamed to Date and ScheduleTI.
        /// </summary>
        private SpecialDay ConvertSpecialday(SpecialDayData data)
        {
            SpecialDay specialDayData = new SpecialDay();
            specialDayData.Type = data.Type == "0" ? Schedule_Type.Schedule : Schedule_Type.SpecialDay;
            specialDayData.UserID = data.UserID;
            specialDayData.Date = data.Day;
            specialDayData.ScheduleTI = data.ScheduleType;

            return specialDayData;
        }

        /// <summary>
        /// The inverse of ConvertSpecialday. A round trip keeps Type only for the two values this
        /// mapping covers.
        /// </summary>
        private SpecialDayData ConvertSpecialdayData(SpecialDay data)
        {
            SpecialDayData specialDayData = new SpecialDayData();
            specialDayData.Type = (int)data.Type == 0 ? "0" : "1";
            specialDayData.UserID = data.UserID;
            specialDayData.Day = data.Date;
            specialDayData.ScheduleType = data.ScheduleTI;

            return specialDayData;
        }

        #endregion

        /// <summary>
        /// Fetches schedule types by a single index through the demo endpoint and decodes them the
        /// same way as GetScheduleTime.
        /// </summary>
        public List<ScheduleTime> GetScheduleType_Demo(int sti_idx)
        {
            List<ScheduleTime> scheduleTimeDatas = new List<ScheduleTime>();
            try
            {
                CheckConnection();
                CommonCollectionResponseData<ScheduleTypeData> result = _emaLockingConnection.Client.GetScheduleType_Demo(_emaLockingConnection.LockUID, sti_idx);

                foreach (var scheduleTimeData in result.Items)
                {
                    scheduleTimeDatas.Add(ConvertScheduleType(scheduleTimeData));
                }
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }

            return scheduleTimeDatas;
        }

        /// <summary>
        /// Deletes one schedule type by index only, with the same inner-exception 404 check as the
        /// other deletes.
        /// </summary>
        public void DeleteScheduleTime_Demo(int idx)
        {
            try
            {
                CheckConnection();
                _emaLockingConnection.Client.DeleteScheduleType_Demo(_emaLockingConnection.LockUID, idx);
            }
            catch (EndpointNotFoundException e)
            {
                if (e.InnerException.Message.Contains("404"))
                {
                    throw new ArgumentException("Schedule Type IDX " + idx + " does not exist");
                }
                else
                {
                    _emaLockingConnection.HandleException(e);
                }
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }
        }

        /// <summary>
        /// An id is required; idx keeps -1 as "not given".
        /// </summary>
        public void DeleteScheduleInfo_Demo(int id, int idx = -1)
        {
            try
            {
                CheckConnection();

                // With no index, the whole ID is deleted through the demo endpoint, and a
                // not-found message then reports IDX -1.
                if (idx == -1)
                {
                    _emaLockingConnection.Client.DeleteScheduleInfo_Demo(_emaLockingConnection.LockUID, id);
                }
                else
                {
                    _emaLockingConnection.Client.DeleteScheduleInfoByIdx_Demo(_emaLockingConnection.LockUID, id, idx);
                }
            }
            catch (EndpointNotFoundException e)
            {
                if (e.InnerException.Message.Contains("404"))
                {
                    throw new ArgumentException("Schedule IDX " + idx + " does not exist");
                }
                else
                {
                    _emaLockingConnection.HandleException(e);
                }
            }
            catch (Exception e)
            {
                _emaLockingConnection.HandleException(e);
            }
        }
    }
}
