/*
 * Models one clock record from ts_records, together with an optional note (TS_Record_extra) and
 * geolocation (ts_geoloc). It loads the record from a DataRow or a reader and writes it back
 * through the mysql helpers. Each record owns a TS_Record_Corrections object holding the corrected
 * time, with seconds dropped, and the corrected direction. The logTime and logAction setters copy
 * into that object, so Corrections must exist before either is assigned, and ChangeRecordState
 * later alters only this corrected view, its state and its message. Ordering and equality use the
 * original logTime, with later records first. Inserts run in a transaction that may add a shadow
 * row, and updates first copy the stored row into ts_records_history.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using MySql.Data.MySqlClient;
using Newtonsoft.Json;
using ToolKit;

namespace tscore
{
    public class TS_Record : IComparable<TS_Record>
    {
        #region Fields

        private int _logCode;

        private DateTime _logTime;

        private ts_directions _logAction;

        /// <summary>
        /// Set only by the constructors and the Fill methods; RecordState exposes it read-only.
        /// </summary>
        private RecordSource recordState;

        [JsonIgnore] private IWorkCode _WorkCode;

        #endregion Fields

        #region Propriety

        public int idLog { get; set; }

        public int idUser { get; set; }

        public int logMode { get; set; }

        public int deviceNum { get; set; }

        /// <summary>
        /// tmp1 to tmp3 are reset to empty strings by Sub_New and by both Fill methods.
        /// </summary>
        public string tmp1 { get; set; }

        public string tmp2 { get; set; }

        public string tmp3 { get; set; }

        public TS_Record_extra ExtraInfo { get; set; }

        public ts_geoloc GeoInfo { get; set; }

        /// <summary>
        /// Serialized after every other property. When such JSON is read back in order, the stored
        /// corrections are applied after logTime and logAction, whose setters would otherwise
        /// overwrite the corrected time and direction.
        /// </summary>
        [JsonProperty(Order = 9999)]
        public TS_Record_Corrections Corrections { get; set; }

        /// <summary>
        /// Read from and written to the valid column by the Fill and SQL methods.
        /// </summary>
        public bool Valid { get; set; }

        public int logCode
        {
            get { return _logCode; }
            set { _logCode = value; }
        }

        /// <summary>
        /// Setting it also sets Corrections.logTime, which drops the seconds: 08:15:42 stays here
        /// while Corrections keeps 08:15:00. Corrections must be non-null before this is assigned.
        /// </summary>
        public DateTime logTime
        {
            get { return _logTime; }
            set
            {
                _logTime = value;
                Corrections.logTime = value;
            }
        }

        /// <summary>
        /// Values not defined in ts_directions read as OpenDoor. The setter stores the raw value
        /// but passes the read-back value to Corrections, so an undefined value is kept here while
        /// Corrections receives OpenDoor.
        /// </summary>
        public ts_directions logAction
        {
            get
            {
                if (!Enum.IsDefined(typeof(ts_directions), _logAction))
                {
                    return ts_directions.OpenDoor;
                }

                return _logAction;
            }
            set
            {
                _logAction = value;
                Corrections.logAction = logAction;
            }
        }

        public RecordSource RecordState
        {
            get { return recordState; }
        }

        #endregion Propriety

        #region Work Code Propriety

        [JsonIgnore]
        public IWorkCode WorkCode
        {
            get { return _WorkCode; }
            set { _WorkCode = value; }
        }

        #endregion Work Code Propriety

		#region JSON Serializable properties

        /// <summary>
        /// Date part of Corrections.logTime, not of logTime.
        /// </summary>
        public DateTime Day
        {
            get { return Corrections.logTime.Date; }
        }

        #endregion JSON Serializable properties

        #region Initializing

        /// <summary>
        /// Label for the original direction.
        /// </summary>
        public string WriteAction
        {
            get { return TransWriteAction(logAction); }
        }

        /// <summary>
        /// Label for Corrections.logAction, which differs from logAction after a FlipEnter or
        /// FlipExit.
        /// </summary>
        public string WriteCorrectedAction
        {
            get { return TransWriteAction(Corrections.logAction); }
        }

        /// <summary>
        /// Only Entrance and Exit get their own labels; OpenDoor and any other value share the
        /// default label.
        /// </summary>
        private string TransWriteAction(ts_directions LogAct)
        {
            switch (LogAct)
            {
                case ts_directions.Entrance:
                    return "Entrata";

                case ts_directions.Exit:
                    return "Uscita";

                default:
                    return "ApriPorta";
            }
        }

        /// <summary>
        /// Creates Corrections first, because the logTime and logAction setters write into it and
        /// would throw on null. The defaults are: time now, direction Entrance, Valid true,
        /// RecordState Undefined and calculation state Valid. Corrections.Action starts at none.
        /// </summary>
        private void Sub_New()
        {
            Corrections = new TS_Record_Corrections();
            idLog = 0;
            idUser = 0;
            logTime = DateTime.Now;
            logAction = ts_directions.Entrance;
            logCode = 0;
            logMode = 0;
            deviceNum = 0;
            Valid = true;
            tmp1 = "";
            tmp2 = "";
            tmp3 = "";
            ExtraInfo = null;
            GeoInfo = null;
            recordState = RecordSource.Undefined;
            Corrections.CalculationState = RecordCalculationState.Valid;
        }

        public TS_Record()
        {
            Sub_New();
        }
        /// <summary>
        /// Loads the record whose id is the decimal text RecordID over the caller's connection.
        /// Text that is not an Int32 leaves the Sub_New defaults, with RecordState UserGenarated.
        /// </summary>
        public TS_Record(ref MySqlConnection Conn, string RecordID)
            {
            NewFromDB(Conn, RecordID);
        }

        /// <summary>
        /// Same load on its own connection from mysql.NewCN(true), disposed afterwards.
        /// </summary>
        public TS_Record(string RecordID)
        {
            using (MySqlConnection C = mysql.NewCN(true))
            {
                NewFromDB(C, RecordID);
            }

        }

        /// <summary>
        /// The bool from GetRecord is dropped, so a failed load is not reported to the caller.
        /// Fields assigned before a failure keep their values.
        /// </summary>
        private void NewFromDB(MySqlConnection Conn, string RecordID)
        {
            Sub_New();
            recordState = RecordSource.UserGenarated;
            Int32 Real_RecordID;
            if (Int32.TryParse(RecordID, out Real_RecordID))
            {
                GetRecord(Conn, Real_RecordID);
            }
        }

        /// <summary>
        /// Used by Json.NET, which matches the RecordState parameter to the read-only RecordState
        /// property in the JSON. The other properties are then set through their setters.
        /// </summary>
        [JsonConstructor]
        public TS_Record(RecordSource RecordState)
        {
            Sub_New();
            recordState = RecordState;
        }

        #endregion Initializing

        #region Operations

        /// <summary>
        /// Shallow copy that shares ExtraInfo, GeoInfo and WorkCode with the source. Corrections is
        /// replaced by a new instance, so the copy's corrected time, direction, state and message
        /// start from default values.
        /// </summary>
        public TS_Record Clone()
        {
            TS_Record CopiedRecord = (TS_Record)MemberwiseClone();
            CopiedRecord.Corrections = new TS_Record_Corrections();
            return CopiedRecord;
        }

        /// <summary>
        /// Runs the load on its own connection from mysql.NewCN(true).
        /// </summary>
        public bool GetRecord(int LogID)
        {
            using (MySqlConnection C = mysql.NewCN(true)) {
                return GetRecord(C,LogID);
            }
        }

        /// <summary>
        /// Reads the record, its optional note and its geolocation with one query using two left
        /// joins. ExtraID or GeoID is null when no matching row exists. A missing row is turned
        /// into an exception so it shares the catch path: the message goes to the console and the
        /// method returns false.
        /// </summary>
        public bool GetRecord(MySqlConnection Conn, int LogID)
        {
            DataRow Record_Datarow;

            try
            {
                Record_Datarow = mysql.FillDR("SELECT ts_records.*, ts_records_extra.id as ExtraID, ts_records_extra.logNote, ts_records_extra.showNote, ts_records_geoloc.id as GeoID,ts_records_geoloc.accuracy, ts_records_geoloc.latitude, ts_records_geoloc.longitude FROM ts_records Left OUTER JOIN ts_records_extra ON ts_records.idLog = ts_records_extra.idLog Left OUTER JOIN ts_records_geoloc ON ts_records.idLog = ts_records_geoloc.idLog WHERE ts_records.idlog = @id LIMIT 1", Conn, LogID);
                if (Record_Datarow != null)
                {
                    FillFromDR(Record_Datarow);
                    return true;
                }
                else
                {
                    throw new Exception("Record datarow is null");
                }

            }
            catch (Exception ex)
            {
                Console.WriteLine(string.Format("EX GetRecord[id:{0}] {1}", LogID, ex.Message));
                return false;
            }
        }

        /// <summary>
        /// Copies the columns into the record. logTime and logAction go through their setters, so
        /// Corrections gets the time without seconds and the normalized direction. ExtraInfo and
        /// GeoInfo are created only when their flag is in ExtraData and the joined id is not null;
        /// otherwise they keep their previous values.
        /// </summary>
        public void FillFromDR(DataRow record_dr, RecordExtraInformation ExtraData, RecordSource RecState)
        {
            idLog = record_dr.Field<int>("idLog");
            idUser = record_dr.Field<int>("IdUser");
            logTime = record_dr.Field<DateTime>("logtime");
            // An integer outside ts_directions is stored as is but reads back as OpenDoor.
            logAction = (ts_directions)record_dr.Field<int>("LogAction");
            logCode = record_dr.Field<int>("LogCode");
            logMode = record_dr.Field<int>("LogMode");
            // A null DeviceNum becomes 0, which WriteDeviceName shows as an empty name.
            deviceNum = common.IsDBNullOrNothing(record_dr["DeviceNum"])
                            ? 0
                            : record_dr.Field<int>("DeviceNum");
            Valid = record_dr.Field<bool>("Valid");
            tmp1 = "";
            tmp2 = "";
            tmp3 = "";

            recordState = RecState;

            if (ExtraData.HasFlag(RecordExtraInformation.GetExtra) && !common.IsDBNullOrNothing(record_dr["ExtraID"]))
            {
                ExtraInfo = new TS_Record_extra(record_dr.Field<int>("ExtraID"), idLog, record_dr.Field<string>("LogNote"), record_dr.Field<bool>("ShowNote"));
            }
            if (ExtraData.HasFlag(RecordExtraInformation.GetGeo) && !common.IsDBNullOrNothing(record_dr["GeoID"]))
            {
                GeoInfo = new ts_geoloc
                {
                    Accuracy = record_dr.Field<string>("accuracy"),
                    Longitude = record_dr.Field<string>("longitude"),
                    Latitude = record_dr.Field<string>("latitude"),
                    id = record_dr.Field<int>("GeoID"),
                    idLog = idLog
                };
            }
        }

        /// <summary>
        /// Same mapping as FillFromDR, but for a live reader. The string columns are checked for
        /// null first, because MySqlDataReader.GetString throws on a database null while
        /// DataRow.Field&lt;string&gt; returns null.
        /// </summary>
        public void FillFromDataReader(MySqlDataReader record_dr, RecordExtraInformation ExtraData, RecordSource RecState)
        {
            idLog = record_dr.GetInt32("idLog");
            idUser = record_dr.GetInt32("IdUser");
            logTime = record_dr.GetDateTime("logtime");
            logAction = (ts_directions)record_dr.GetInt32("LogAction");
            logCode = record_dr.GetInt32("LogCode");
            logMode = record_dr.GetInt32("LogMode");
            deviceNum = common.IsDBNullOrNothing(record_dr["DeviceNum"])
                            ? 0
                            : record_dr.GetInt32("DeviceNum");
            Valid = record_dr.GetBoolean("Valid");
            tmp1 = "";
            tmp2 = "";
            tmp3 = "";

            recordState = RecState;

            if (ExtraData.HasFlag(RecordExtraInformation.GetExtra) && !common.IsDBNullOrNothing(record_dr["ExtraID"]))
            {
                ExtraInfo = new TS_Record_extra(record_dr.GetInt32("ExtraID"), idLog, common.IsDBNullOrNothing(record_dr["LogNote"]) ? null : record_dr.GetString("LogNote"), record_dr.GetBoolean("ShowNote"));
            }
            if (ExtraData.HasFlag(RecordExtraInformation.GetGeo) && !common.IsDBNullOrNothing(record_dr["GeoID"]))
            {
                GeoInfo = new ts_geoloc
                {
                    Accuracy = common.IsDBNullOrNothing(record_dr["accuracy"]) ? null : record_dr.GetString("accuracy"),
                    Longitude = common.IsDBNullOrNothing(record_dr["longitude"]) ? null : record_dr.GetString("longitude"),
                    Latitude = common.IsDBNullOrNothing(record_dr["latitude"]) ? null : record_dr.GetString("latitude"),
                    id = record_dr.GetInt32("GeoID"),
                    idLog = idLog
                };
            }
        }

        /// <summary>
        /// Loads both the note and the geolocation, and marks the record UserGenarated.
        /// </summary>
        public void FillFromDR(DataRow record_dr)
        {
            FillFromDR(record_dr, RecordExtraInformation.GetExtra | RecordExtraInformation.GetGeo, RecordSource.UserGenarated);
        }
       
        public void FillFromDR(DataRow record_dr, RecordExtraInformation ExtraData)
        {
            FillFromDR(record_dr, ExtraData, RecordSource.UserGenarated);
        }


        #endregion Operations

        #region MySQL Operations

        /// <summary>
        /// Returns false when another record of the same user has exactly the same logTime; the
        /// duplicate check also shows its warning dialog. Otherwise, the row as currently stored is
        /// copied into ts_records_history with editBy set to ProfileID. Only after that is
        /// ts_records overwritten with this object's values, so the history keeps the previous
        /// state.
        /// </summary>
        public bool SQLUpdate(MySqlConnection Conn, int ProfileID)
        {
            int trovato_id = 0;
            if (DoesDuplicateRecordExist(Conn, ref trovato_id))
            {
                return false;
            }
            else
            {
                string query = "";
                using (MySqlDataReader dataReader = mysql.Reader("Select * From Ts_Records where IdLog = @IdLog", Conn, idLog))
                {
                    dataReader.Read();
                    query = "INSERT INTO ts_records_history (idLog, Iduser, logTime, logAction, logCode, LogMode, DeviceNum, valid, editBy) VALUES (@IdLog, @Iduser, @Logtime, @LogAction, @Logcode, @logMode, @deviceNum, @valid, @editBy)";

                    mysql.Execute(query, dataReader["idLog"], dataReader["idUser"], dataReader["logTime"], dataReader["logAction"], dataReader["logCode"], dataReader["logMode"], dataReader["deviceNum"], dataReader["valid"], ProfileID);
                    query = "UPDATE ts_records SET logTime = @logTime, logAction = @logAction, logCode = @logCode, logMode = @logMode, deviceNum = @deviceNum, valid = @valid WHERE idLog = @idLog";
                    // Writes the original logTime and logAction, not the Corrections values.
                    mysql.Execute(query, logTime, logAction.ToInt(), logCode, logMode, deviceNum, Valid, idLog);
                }
                return true;
            }
        }

        /// <summary>
        /// Same as above, on its own connection from mysql.NewCN(true).
        /// </summary>
        public bool SQLUpdate(int ProfileID)
        {
            bool SQLUpdateReturn = false; ;
            using (MySqlConnection C = mysql.NewCN(true))
            {
                SQLUpdateReturn = SQLUpdate(C, ProfileID);
            }
            return SQLUpdateReturn;

        }

        /// <summary>
        /// Runs the check below on a connection from mysql.NewCN(false).
        /// </summary>
        public bool DoesDuplicateRecordExist(ref int idLog_trovato, bool verbose = true)
        {
            using (MySqlConnection C = mysql.NewCN(false)) {
                return DoesDuplicateRecordExist(C,ref idLog_trovato,verbose);
            }
        }

        /// <summary>
        /// Inserts the record inside one transaction, and with use_shadow also a ts_records_shadow
        /// row. Without use_shadow, a duplicate (same user and logTime) makes it return false. With
        /// use_shadow, the main insert is skipped for a duplicate and the shadow row points at the
        /// existing record. For example, a found idLog of 120 gives the shadow row (120, idUser,
        /// logTime) and sets idLog to 120. Returns true only after the commit.
        /// </summary>
        public bool SQLInsert(MySqlConnection cn, bool use_shadow = false, bool NoPopups = false)
        {
            bool ret = false;

            int trovato_id = 0;
            // The warning dialog appears only when neither use_shadow nor NoPopups is set.
            bool duplicato = DoesDuplicateRecordExist(cn, ref trovato_id, !use_shadow & (!NoPopups));
            if (duplicato && !use_shadow)
            {
                return false;
            }

            // BeginTransaction needs an open connection.
            if (cn.State != ConnectionState.Open)
            {
                cn.Open();
            }

            var cmd_temp = cn.BeginTransaction();

            try
            {
                if (!duplicato)
                {
                    string query = "INSERT INTO ts_records (idUser, logTime, logAction, logCode, logMode, deviceNum, valid) VALUES (@idUser, @logTime, @logAction, @logCode, @logMode, @deviceNum, @valid)";
                    MySqlCommand cmd = cn.CreateCommand();
                    cmd.CommandText = query;
                    mysql.AssignSQLParameters(ref cmd, idUser, logTime, logAction.ToInt(), logCode, logMode, deviceNum, Valid);
                    cmd.Transaction = cmd_temp;
                    cmd.ExecuteNonQuery();
                    // LastInsertedId is a long and is narrowed to int.
                    trovato_id = (int)cmd.LastInsertedId;
                }

                //shadow id
                if (use_shadow && trovato_id > 0)
                {
                    // Reached only with a known id, either newly inserted or read from the
                    // duplicate.
                    MySqlCommand cmdShadow = cn.CreateCommand();
                    cmdShadow.CommandText = "INSERT INTO ts_records_shadow (idLog, idUser, logTime) VALUES (@idLog, @idUser, @logTime)";
                    mysql.AssignSQLParameters(ref cmdShadow, trovato_id, idUser, logTime);
                    cmdShadow.Transaction = cmd_temp;
                    cmdShadow.ExecuteNonQuery();
                }

                // idLog is updated only after the commit, so on a rollback the object keeps its
                // previous id.
                cmd_temp.Commit();
                idLog = trovato_id;
                ret = true;
            }
            catch (Exception)
            {
                // A failure in either insert undoes both and is reported only as false.
                cmd_temp.Rollback();
                ret = false;
            }
            finally
            {
                cmd_temp.Dispose();
            }

            return ret;
        }

        /// <summary>
        /// Same as above, on a connection from mysql.NewCN(false).
        /// </summary>
        public bool SQLInsert(bool use_shadow = false, bool NoPopups = false)
        {
            bool ret = false;
            using (MySqlConnection cn = mysql.NewCN(false)) {
                ret = SQLInsert(cn, use_shadow, NoPopups);
            }

            return ret;
        }

        /// <summary>
        /// Looks for another ts_records row with the same idUser and exactly the same logTime.
        /// Excluding idLog keeps a stored record from matching itself, while a new record with
        /// idLog 0 is compared with all rows. Any non-null result counts as a duplicate, and its id
        /// goes to idLog_trovato when it parses as an int. With verbose, a modal warning is shown
        /// before returning true.
        /// </summary>
        public bool DoesDuplicateRecordExist(MySqlConnection Cn, ref int idLog_trovato, bool verbose = true)
        {
            Object idLogObj = mysql.Scalar("Select idLog From ts_records Where IdUser = @IdUser And logtime = @LogTime And idLog <> @idLog", idUser, logTime, idLog);
            if (idLogObj != null)
            {
                int temp;
                if (int.TryParse(idLogObj.ToString(), out temp))
                {
                    idLog_trovato = temp;
                }
                if (verbose)
                {
                    MessageBox.Show("Esiste già una registrazione nell'orario inserito!", "Registrazione già esistente.", MessageBoxButtons.OK,
                                MessageBoxIcon.Warning);
                }
                return true;
            }
            else
            {
                return false;
            }
        }

        #endregion MySQL Operations

        #region Device, directions

        /// <summary>
        /// Device 0 always yields an empty name. Any other number uses the dictionary entry, or
        /// "[n]" when the entry is absent or empty, so a missing 3 gives "[3]". The "Cloud" label
        /// can therefore apply only to device 0 with logMode 6.
        /// </summary>
        public string WriteDeviceName(Dictionary<int, string> devices_dictionary)
        {
            string to_ret = devices_dictionary.ContainsKey(deviceNum) ? devices_dictionary[deviceNum] : "";
            switch (deviceNum)
            {
                case 0:
                    to_ret = "";
                    break;
                default:
                    if (to_ret == "")
                        to_ret = string.Format("[{0}]", deviceNum);
                    break;
            }

            if (to_ret.Length == 0 && logMode == 6)
                to_ret = "Cloud";

            return to_ret;
        }

        /// <summary>
        /// Without a device, the given direction is used. With a device, its entrance, exit or open
        /// setting wins, and the parameter is the fallback for any other device direction.
        /// </summary>
        public void SetDirection(ts_directions direction = ts_directions.OpenDoor, CModule.Devices.TS_Device device = null)
        {
            //sets direction of the record by direction varible or device direction available and direction OpenDoor
            if (device == null)
            {
                logAction = direction;
                return;
            }

            switch (device.direction)
            {
                case CModule.Devices.device_direction.entrance:
                    logAction = ts_directions.Entrance;
                    break;
                case CModule.Devices.device_direction.exit:
                    logAction = ts_directions.Exit;
                    break;
                case CModule.Devices.device_direction.open:
                    logAction = ts_directions.OpenDoor;
                    break; ;
                default:
                    logAction = direction;
                    break; ;
            }
        }

        /// <summary>
        /// Sorts later records first: a record with a later logTime returns -1. With equal times,
        /// the lower numeric logAction comes first, and equal actions give 0. For example, 09:00
        /// against 08:00 gives -1, so List.Sort puts 09:00 ahead.
        /// </summary>
        public int CompareTo(TS_Record other)
        {
            if (this > other)
            {
                return -1;
            }
            else if (this == other)
            {
                if (other.logAction == logAction)
                {
                    return 0;
                }
                else if ((int)other.logAction > (int)logAction)
                {
                    return -1;
                }
                return 1;
            }
            return 1;
        }

        /// <summary>
        /// The ordering operators compare only the original logTime; user, direction and
        /// Corrections are ignored.
        /// </summary>
        public static bool operator >(TS_Record RecordOne, TS_Record RecordTwo)
        {
            return RecordOne.logTime > RecordTwo.logTime;
        }

        public static bool operator <(TS_Record RecordOne, TS_Record RecordTwo)
        {
            return RecordOne.logTime < RecordTwo.logTime;
        }

        public static bool operator >=(TS_Record RecordOne, TS_Record RecordTwo)
        {
            return RecordOne.logTime >= RecordTwo.logTime;
        }

        public static bool operator <=(TS_Record RecordOne, TS_Record RecordTwo)
        {
            return RecordOne.logTime <= RecordTwo.logTime;
        }

        /// <summary>
        /// == and != also compare only logTime, so two different records at the same instant count
        /// as equal. Both operands are dereferenced, so use ReferenceEquals for null or identity
        /// checks.
        /// </summary>
        public static bool operator ==(TS_Record RecordOne, TS_Record RecordTwo)
        {
            return RecordOne.logTime == RecordTwo.logTime;
        }

        public static bool operator !=(TS_Record RecordOne, TS_Record RecordTwo)
        {
            return RecordOne.logTime != RecordTwo.logTime;
        }

        /// <summary>
        /// Uses the corrected time.
        /// </summary>
        public string WriteRecordTime()
        {
            return Corrections.logTime.ToString("HH:mm");
        }

        /// <summary>
        /// Combines the original direction label with the corrected date and time, and adds a "v -
        /// " prefix when RecordState is VirtualCalendar.
        /// </summary>
        public override string ToString()
        {

            string ret = RecordState == RecordSource.VirtualCalendar ? "v - " : "";

            return "(" + ret + WriteAction + " " + Corrections.logTime.ToString("dd/MM/yyyy HH:mm:ss");
        }

        #endregion Device, directions

        #region Corrections

        /// <summary>
        /// Changes only Corrections; logTime and logAction keep their values. Each message starts
        /// with the corrected time in brackets, for example "[08:15]".
        /// </summary>
        public void ChangeRecordState(RecordStateUpdate State)
        {
            switch (State)
            {
                case RecordStateUpdate.Invalidate:
                    Corrections.CalculationState = RecordCalculationState.Invalid;
                    Corrections.Message = "[" + Corrections.logTime.ToString("HH:mm") + "] errore di marcatura";
                    break;
                case RecordStateUpdate.Pair:
                    Corrections.CalculationState = RecordCalculationState.Pair;
                    break;
                // The flips set the corrected direction and Action, which makes HasCorrection
                // true. They leave CalculationState unchanged and overwrite any earlier message.
                case RecordStateUpdate.FlipEnter:
                    Corrections.Action = RecordCorrectionAction.flippedEnter;
                    Corrections.logAction = ts_directions.Entrance;
                    Corrections.Message = "[" + Corrections.logTime.ToString("HH:mm") + "] correzione in Entrata";
                    break;
                case RecordStateUpdate.FlipExit:
                    Corrections.Action = RecordCorrectionAction.flippedExit;
                    Corrections.logAction = ts_directions.Exit;
                    Corrections.Message = "[" + Corrections.logTime.ToString("HH:mm") + "] correzione in Uscita";
                    break;
                // WorkCode must be set, since its Number goes into the message.
                case RecordStateUpdate.WorkCodeNotAuthorized:
                    Corrections.CalculationState = RecordCalculationState.NotAuthorized;
                    Corrections.Message = "[" + Corrections.logTime.ToString("HH:mm") + "] codice lavoro non autorizzato (" + WorkCode.Number + ")";
                    break;
                case RecordStateUpdate.SingleRecord:
                    Corrections.CalculationState = RecordCalculationState.Invalid;
                    Corrections.Message = "[" + Corrections.logTime.ToString("HH:mm") + "] trovata una singola marcatura";
                    break;
                // These three set NotAuthorized and, like Pair, leave Message as it was; values
                // not listed change nothing.
                case RecordStateUpdate.NotForService:
                case RecordStateUpdate.Generated:
                case RecordStateUpdate.BreakGenerated:
                    Corrections.CalculationState = RecordCalculationState.NotAuthorized;
                    break;
                default:
                    break;
            }
        }

        #endregion Corrections
    }

    /// <summary>
    /// Holds a ts_records_extra row: Id is the row's own id and IdLog links it to ts_records.
    /// </summary>
    public class TS_Record_extra
    {
        #region Properties

        public int Id { get; set; }
        public int IdLog { get; set; }
        public string LogNote { get; set; }
        public bool ShowNote { get; set; }

        #endregion Properties

        #region New

        public TS_Record_extra(int id_, int IdLog_, string LogNote_, bool ShowNote_)
        {
            Id = id_;
            IdLog = IdLog_;
            LogNote = LogNote_;
            ShowNote = ShowNote_;
        }

        public TS_Record_extra()
        {
            Id = 0;
            IdLog = 0;
            LogNote = "";
            ShowNote = false;
        }

        /// <summary>
        /// uses ExtraRecordID by default
        /// </summary>
        public TS_Record_extra(int Id_, bool UseIdLog = false)
        {
            // A failed or empty lookup resets every field to the same defaults as the
            // parameterless constructor.
            if (!GetRecord(Id_, UseIdLog))
            {
                Id = 0;
                IdLog = 0;
                LogNote = "";
                ShowNote = false;
            }
        }

        /// <summary>
        /// Prende il record da db se esiste oppure ritorna false
        /// </summary>
        public bool GetRecord(int Id_, bool UseIdLog = false)
        {
            // Uses its own connection from mysql.NewCN(true). With UseIdLog the lookup is by
            // idLog, otherwise by Id. An exception is written to the console and gives false.
            DataRow dr = null;
            DataTable dt = null;
            bool to_ret = false;

            try
            {
                // Get connection from pool...
                using (var Conn = mysql.NewCN(true))
                {
                    // ...use it...
                    if (UseIdLog)
                    {
                        dt = mysql.FillDT(Conn, "Select * from Ts_records_extra Where idLog = @Idlog LIMIT 1",
                                                 Id_);
                    }
                    else
                    {
                        dt = mysql.FillDT(Conn, "Select * from Ts_records_extra Where Id = @Id LIMIT 1", Id_);
                    }


                    // ...to automatically release it once not needed anymore
                    if (dt.Rows.Count > 0)
                    {
                        // Field<string> turns a null LogNote into null.
                        dr = dt.Rows[0];
                        Id = dr.Field<int>("Id");
                        IdLog = dr.Field<int>("IdLog");
                        LogNote = dr.Field<string>("LogNote");
                        ShowNote = dr.Field<bool>("ShowNote");
                        to_ret = true;
                    }
                }
            }
            catch (Exception ex)
            {
                Console.WriteLine(string.Format("EX GetRecord[id:{0}] {1}", Id_, ex.Message));
            }

            return to_ret;
        }

        #endregion New

        #region Update

        /// <summary>
        /// Rewrites the row matched by Id, including its IdLog; an Id with no row changes nothing.
        /// </summary>
        public bool SQLUpdate(MySqlConnection cn)
        {
            return mysql.Execute(cn, "UPDATE ts_records_extra SET idLog = @idLog, logNote = @logNote, showNote = @showNote Where id = @id", IdLog, LogNote, ShowNote, Id);
        }

        public bool SQLUpdate()
        {
            using (var cn = mysql.NewCN(false)) {
                return SQLUpdate(cn);
            }
        }

        #endregion Update

        #region Upload new record

        /// <summary>
        /// Upload current record to databse
        /// </summary>

        public bool SQLInsert(MySqlConnection cn)
        {
            // The database assigns the new row's id; this object's Id is not updated.
            return mysql.Execute(cn, "INSERT INTO ts_records_extra (idLog,logNote,showNote) VALUES (@idLog, @logNote, @showNote)", IdLog, LogNote, ShowNote);
        }

        public bool SQLInsert()
        {
            using (var cn = mysql.NewCN(false)) {
                return SQLInsert(cn);
            }
        }

        #endregion Upload new record

        #region Other operations

        /// <summary>
        /// Shallow copy; every field is a value type or a string.
        /// </summary>
        public TS_Record_extra Clone()
        {
            return (TS_Record_extra)this.MemberwiseClone();
        }

        #endregion Other operations
    }

    /// <summary>
    /// Geolocation of one record, kept as text exactly as stored in ts_records_geoloc.
    /// </summary>
    public class ts_geoloc
    {
        #region Properties

        public int id { get; set; }
        public int idLog { get; set; }
        public string Latitude { get; set; }
        public string Longitude { get; set; }
        public string Accuracy { get; set; }

        #endregion Properties

        #region New

        /// <summary>
        /// Latitude, longitude and accuracy stay null until set.
        /// </summary>
        public ts_geoloc()
        {
            id = 0;
            idLog = 0;
        }

        [Obsolete("This is not used for the moment, it's not obsolete")]
        public ts_geoloc(int idLog)
        {
        }



        #endregion New

        #region Operations

        /// <summary>
        /// Needs all three values to be non-empty; otherwise it shows a warning dialog and returns.
        /// It then passes a map address carrying latitude, longitude and accuracy as query values
        /// to Process.Start. A failure is only written to the console.
        /// </summary>
        public void Map()
        {
            if (string.IsNullOrEmpty(Accuracy) || string.IsNullOrEmpty(Latitude) || string.IsNullOrEmpty(Longitude))
            {
                MessageBox.Show("Dati di geolocalizzazione mancanti", "Localizzazione fallita", MessageBoxButtons.OK,
                                MessageBoxIcon.Warning);
                return;
            }
            try
            {
                System.Diagnostics.Process.Start("https://maps.example/map.php?go=1&lat=" + Latitude + "&lng=" + Longitude +
                                                 "&acc=" + Accuracy);
            }
            catch (Exception e)
            {
                Console.WriteLine("Ex ts_geoloc.map(): " + e.Message);
            }
        }

        public bool SQLInsert()
        {
            using (MySqlConnection cn = mysql.NewCN(false)) {
                return SQLInsert(cn);
            }
        }

        /// <summary>
        /// Returns false without a query when idLog is not positive.
        /// </summary>
        public bool SQLInsert(MySqlConnection cn)
        {
            return idLog > 0 && mysql.Execute(cn, "INSERT INTO ts_records_geoloc (idLog,latitude,longitude,accuracy) VALUES (@idLog, @lat, @lon, @acc)", idLog, Latitude, Longitude, Accuracy);
        }

        #endregion Operations
    }

    /// <summary>
    /// The corrected view of a TS_Record, read by Day, WriteRecordTime and ToString, and changed by
    /// ChangeRecordState.
    /// </summary>
    public class TS_Record_Corrections
    {
        #region Properties

        public RecordCalculationState CalculationState { get; set; }

        /// <summary>
        /// orario
        /// </summary>
        private DateTime _logTime;
        public DateTime logTime
        {
            get
            {
                return _logTime;
            }
            set
            {
                // Only the seconds are removed: 08:15:42.500 becomes 08:15:00.500, so milliseconds
                // remain.
                if (value.Second != 0)
                {
                    value = value.AddSeconds(-value.Second); //remove seconds
                }
                _logTime = value;
            }
        }


        private ts_directions _logAction;
        public ts_directions logAction
        {
            get
            {
                return _logAction;
            }
            set
            {
                _logAction = value;
            }
        }

        /// <summary>
        /// ChangeRecordState sets Action only for FlipEnter and FlipExit.
        /// </summary>
        public bool HasCorrection
        {
            get { return Action != RecordCorrectionAction.none; }
        }

        public string Message { get; set; }
        public RecordCorrectionAction Action { get; set; } = RecordCorrectionAction.none;

        #endregion Properties
    }
}
