/*
 * Talks to one card-and-PIN terminal through the COM object kept in devices_shared. Connect opens
 * a LAN or serial link and prepares the device. GetRecords downloads the time-stamped records and
 * may wipe them through DelRecords. GetUsers, SetUsers and DelUsers read, write and remove users.
 * Each device call returns an out result code, and the code counts only 0 as success. GetUsers
 * fills the CVUserList cache, which SetUsers and DelUsers look users up in, so it has to be loaded
 * first. Progress and outcomes go out through EReportStatus.
 */
using System.Collections.Generic;
using System;
using System.Linq;
using CVIOACCESS_COM;
using System.Windows.Forms;
using System.Data;
using ToolKit;
using tscore;

namespace CModule.Devices
{
	/// <summary>
	/// Implements the program's device interfaces on top of TS_Device. The door command and all
	/// four biometric methods are not supported and throw NotSupportedException.
	/// </summary>
	public class CV_Device: TS_Device, IA_Device, IAreaTreeObject
	{
        #region public vars
        /// <summary>
        /// Result code of the latest device call made through this field; every check below treats
        /// 0 as success. GetRecords, DelRecords, GetUsers and the write step of SetUsers use a
        /// local ret instead, so after those calls this field does not hold their codes.
        /// </summary>
        public int ret;

        /// <summary>
        /// Taken lazily from devices_shared on first read, so instances that read the same
        /// devices_shared share one device object. This is why the occupato_CV flag below is needed
        /// to claim it.
        /// </summary>
        public TCVIOACCESS_COM CV
        {
            get
            {
                if (_CV == null) {
                    _CV = devices_shared.CV;
                }
                return _CV;
            }
            set
            {
                _CV = value;
            }
        }
        #endregion

        #region public classes
        /// <summary>
        /// One device user in two forms: Card and Pwd are the decimal card number and PIN the rest
        /// of the program uses, while HexCard and HexPwd are the exact strings stored on the
        /// device. The hex forms are needed to remove an entry or register it again.
        /// </summary>
        public class CVUser
        {
            public int UserID { get; set; }
            public string UserName;
            public int GroupID;
            public string Pwd;
            public string Card;
            public string HexCard;
            public string HexPwd;
        }
        #endregion

        #region Private Vars
        /// <summary>
        /// Null until GetUsers runs, which replaces it with a fresh list. SetUsers loads it on
        /// demand and keeps it in step after each successful write. DelUsers only reads it.
        /// </summary>
        List<CVUser> CVUserList = null;
        private TCVIOACCESS_COM _CV;
        #endregion

        #region Construct

        public CV_Device()
        {
        }

        public CV_Device(DataRow dr)
            : base((DataRow)dr)
        {
        }
        #endregion

        #region Methods

        /// <summary>
        /// Opens the link and checks that the device answers, then prepares it. The answer check is
        /// a call to CVModeSwitchControl that must return 0, and a device that fails it is not
        /// connected. Preparing means setting the eight mode switches and, by default, the clock.
        /// ping_device and max_latency are not read here. Returns true only if that check passed
        /// and no exception was raised.
        /// </summary>
        public bool Connect(bool ForceSyncClock = true, bool ping_device = true, int max_latency = 750)
        {
            ret = -1;

            // Stays 0 when connType matches neither case, and then no port is opened.
            int conntype = 0;
            EReportStatus(DeviceStatusReport.Connecting, (string)null);

            bool Device_is_connected = false;
            try {
                int port_speed = 0;
                int port = 0;

                switch (connType) {
                    case ts_connection_mode.lan:
                        conntype = 2;       // connessione TCP/IP
                        port_speed = 0;     // velocità connessione485 (non usata per TCP/IP)
                        port = Port;        // porta di rete
                        break;

                    case ts_connection_mode.rs232:
                        conntype = 1;       // connessione RS232/RS485
                        port_speed = COM_baudrate;
                        port = COM_port;
                        break;
                }

                if (conntype > 0) {
                    string VerifyId = "";
                    // VerifyId is passed by ref but its returned value is not used afterwards.
                    CV.CVOpenPort(conntype, port, port_speed, ref VerifyId, out ret);
                    if (ret == 0) {

                        if (conntype == 2) {
                            // indico la porta remota come porta di connessione
                            string remote_addr = addr;
                            // Only for TCP/IP: points the opened port at the device address and
                            // port. A non-zero ret here skips the answer check below.
                            CV.CVSetRemoteIPPort(1, ref remote_addr, port, 0, out ret);
                        }

                        if (ret == 0) {

                            // Verifico se il dispositivo è in grado di rispondere correttamente ai comandi di CheckSum
                            CV.CVModeSwitchControl(0, 1, out ret);
                            // From here on the device counts as connected. The switch and clock
                            // calls that follow do not change that result.
                            if (ret == 0) {

                                Device_is_connected = true;

                                // imposto gli switch ai valori corretti
                                string BeginTime = "00000000";
                                string EndTime = "00002359";
                                string Plan = "00000000";
                                // Switches 0 through 7 all get the same begin time, end time and
                                // plan strings.
                                for (int sw = 0; sw <= 7; sw++) {
                                    CV.CVSetModeSwitchTime(0, sw, BeginTime, EndTime, Plan, out ret);
                                }
                                // Uses the PC's current local time, through SyncClock().
                                if (ForceSyncClock) { SyncClock(); }
                            }
                        }
                    }
                }
            } catch(Exception e) {
                // Any exception from the COM calls is logged and treated as a failed connection.
                tsglobal.WriteLog("Ex[CV->Connect]:" + e.Message, true);
                Device_is_connected = false; 
            }

            // A failed attempt closes the port and raises ConnFailed through Disconnect instead of
            // the default Disconnected event.
            if (!Device_is_connected && conntype > 0) {
                Console.WriteLine("CV->Connect: [" + addr + "] connessione fallita");
                Disconnect(DeviceStatusReport.ConnFailed);
            } else {
                EReportStatus(DeviceStatusReport.Connected, (string)null);
            }

            return Device_is_connected;
        }

        /// <summary>
        /// Closes the port and then reports EventToRaise. Passing DeviceStatusReport.Undefinded
        /// closes the port without raising any event. Exceptions are swallowed, so calling it on a
        /// port that is not open has no effect on the caller.
        /// </summary>
        public void Disconnect(DeviceStatusReport EventToRaise = DeviceStatusReport.Disconnected)
        {
            try {
                ret = -1;
                CV.CVClosePort(out ret);

                if (EventToRaise != DeviceStatusReport.Undefinded) {
                    EReportStatus(EventToRaise, (string)null);
                }
            } catch { }
        }


        /// <summary>
        /// Free means no caller has set the shared occupato_CV flag. Callers are expected to pair
        /// OccupyResource with FreeResource around their use of the shared device object.
        /// </summary>
        public bool IsResourceFree()
        {
            return !devices_shared.occupato_CV;
        }

        /// <summary>
        /// Sets the flag in devices_shared without checking it first. The check-and-set order is up
        /// to the caller.
        /// </summary>
        public void OccupyResource()
        {
            Console.WriteLine(string.Format("{0}[{1}]: occupato_CV = TRUE", this.devName, this.devNum));
            devices_shared.occupato_CV = true;
        }

        public void FreeResource()
        {
            Console.WriteLine(string.Format("{0}[{1}]: occupato_CV = FALSE", this.devName, this.devNum));
            devices_shared.occupato_CV = false;
        }

        /// <summary>
        /// Stores the device's record count in info.iRec, creating info if needed. DelRecords later
        /// compares against that stored count. Returns false, and leaves iRec unchanged, when the
        /// device call fails.
        /// </summary>
        public bool GetRecordsCount()
        {
            if (this.info == null) this.info = new TS_Device_info(this.devType);

            UInt32 NumOfRecords = 0;

            this.CV.CVReadRecordIndexFor_V4XX(0, ref NumOfRecords, out ret);
            if (ret == 0) {
                this.info.iRec = (int)NumOfRecords;
            }

            return (ret == 0);
        }

        /// <summary>
        /// Rebuilds info from scratch: record count, user count, trimmed firmware string and a
        /// fixed model name. If any call throws, info is set back to null and false is returned. A
        /// non-zero result code alone does not make it return false.
        /// </summary>
        public bool GetInfo()
        {
            bool Ex = false;
            ret = -1;
            this.info = new TS_Device_info(this.devType);

            try {
                UInt16 NumOfUsers = 0;
                // Its bool result is ignored; iRec simply stays at its default when the count
                // cannot be read.
                GetRecordsCount();

                this.CV.CVGetUserNumber(0, ref NumOfUsers, out ret);
                if (ret == 0) {
                    this.info.StrUtenti = NumOfUsers.ToString();
                    this.info.iUsers = NumOfUsers;
                }

                // strFW is filled by ref and then trimmed. A null string coming back would throw
                // on Trim and make GetInfo fail.
                this.CV.CVGetVersionInfo(0, ref this.info.strFW, out ret);
                this.info.strFW = this.info.strFW.Trim();
                this.info.strmodello = "M3";

            } catch
            {
                Ex = true;
            } finally {

                if (Ex) this.info = null;
            }

            return (!Ex);
        }

        /// <summary>
        /// Downloads every record in order and maps each to a TS_Record with a direction. It then
        /// fills idUser from the device user table or from ts_users. In background mode it may wipe
        /// the device and reports progress through bgw. It returns null when a background run is
        /// cancelled, otherwise the records read so far.
        /// </summary>
        public List<TS_Record> GetRecords(string download_id = "", bool isBackground = false)
        {
            List<TS_Record> records = new List<TS_Record>();

            // Wipe threshold from app settings: the device is cleared only when it held at least
            // this many records.
            int records_to_wipe = tsglobal.Iapp.shortcut_smartsync_clearafter;

            int records_downloaded = 0;
            // Its CancellationPending is checked in all three loops, so a cancelled background
            // download stops between records.
            BGW_controller bgw = new BGW_controller(tsglobal.bgDownload_CV);
            
            UInt32 NumRecords = 0;
            int ret = -1;
            
            Console.WriteLine("Scarico da " + this.devicename_for_log + " in corso...");
            // Local NumRecords and ret are used here; the class field ret is not touched by this
            // method.
            this.CV.CVReadRecordIndexFor_V4XX(0, ref NumRecords, out ret);

            EReportStatus(DeviceStatusReport.GetRecordsStart, (int)NumRecords);

            // aspetto hex: 000 - 999
            // prima cifra: cosa è il segnale in ingresso
            // seconda cifra: cosa è il segnale in uscita 
            string work_mode = this.workMode.ToString().PadLeft(3, '0');

            // Uses the second and third characters of the zero-padded work mode. For example,
            // workMode 12 gives "012": the digit 1 maps the input to Entrance and 2 maps the
            // output to Exit. Any digit other than 1 or 2 falls back to OpenDoor.
            int work_mode__sig_in = work_mode.Substring(1, 1).ToInt();
            int work_mode__sig_out = work_mode.Substring(2, 1).ToInt();

            ts_directions iConnType = 0;
            switch (work_mode__sig_in) {
                case 0:
                    // ingresso non configurato 
                    iConnType = ts_directions.OpenDoor;
                    break;

                case 1:
                    // Ingresso configurato come tale
                    iConnType = ts_directions.Entrance;
                    break;

                case 2:
                    // Ingresso configurato come uscita
                    iConnType = ts_directions.Exit;
                    break;

                default:
                    // Ingresso non configurato
                    iConnType = ts_directions.OpenDoor;
                    break;
            }

            ts_directions oConnType;
            switch (work_mode__sig_out) {
                case 0:
                    // uscita non configurata
                    oConnType = ts_directions.OpenDoor;
                    break;

                case 1:
                    // Uscita configurata come ingresso
                    oConnType = ts_directions.Entrance;
                    break;

                case 2:
                    // Uscita configurata come uscita
                    oConnType = ts_directions.Exit;
                    break;

                default:
                    // Uscita non configurata
                    oConnType = ts_directions.OpenDoor;
                    break;
            }

            try {
                if (!isBackground) {
                    Cursor.Current = System.Windows.Forms.Cursors.WaitCursor;
                }

                // If the count cannot be read or is 0, no records are read. Completed is still
                // reported when the run is not cancelled.
                if (ret == 0 && NumRecords > 0) {
                    stEvent log_data = new stEvent();

                    // leggo da 1 a NumRecords per prendermi tutti i log (partono da 1, non da 0)
                    for (UInt32 i = 1; i <= NumRecords; i++) {
                        // Checked once per device read, before asking for the next block.
                        if (tsglobal.STOP_ALL  || bgw.CancellationPending) {
                            EReportStatus(DeviceStatusReport.Canceling, (string)null);
                            break;
                        }
                        sbyte rtype = 5;
                        log_data = new stEvent();
                        stFunctionKey key_cmd = new stFunctionKey();
                        ret = -1;

                        // Recupera i dati dai 5 records disponibili
                        CV.CVReadRecordFor_V4XX(0, i, ref rtype, out log_data, out key_cmd, out ret);

                        // Each successful read returns up to five consecutive records, starting at
                        // index i.
                        if (ret == 0) {
                            int count_support = (int)i;

                            // Records i..i+4 are taken from slots 1 to 5, stopping past
                            // NumRecords. i is pushed forward so that the outer i++ starts at the
                            // next unread index. With NumRecords 7: the read at i=1 takes 1 to 5
                            // and leaves i=5, the loop goes to 6, and the read at 6 takes 6 and 7
                            // and then stops at 8.
                            for (int k = 0; k < 5; k++) {
                                int support = (count_support + k);
                                
                                if (support > NumRecords) break;
                                // Raises i to the index just taken, so the outer loop skips the
                                // records already covered by this block.
                                if (i < support) i++;
                                TS_Record tmpRS = new TS_Record();

                                // dopo che sono usciti da 5, riparto da 0
                                switch (k) {
                                    // tmp1 holds the card string, tmp2 the record type and tmp3
                                    // the time text. Later steps read these fields.
                                    case 0:
                                        tmpRS.idLog = log_data.RecordIndex1;
                                        tmpRS.tmp1 = log_data.pCardID1;
                                        tmpRS.tmp2 = log_data.RecordTypeID1.ToString();
                                        tmpRS.tmp3 = log_data.RecordTime1;
                                        break;

                                    case 1:
                                        tmpRS.idLog = log_data.RecordIndex2;
                                        tmpRS.tmp1 = log_data.pCardID2;
                                        tmpRS.tmp2 = log_data.RecordTypeID2.ToString();
                                        tmpRS.tmp3 = log_data.RecordTime2;
                                        break;

                                    case 2:
                                        tmpRS.idLog = log_data.RecordIndex3;
                                        tmpRS.tmp1 = log_data.pCardID3;
                                        tmpRS.tmp2 = log_data.RecordTypeID3.ToString();
                                        tmpRS.tmp3 = log_data.RecordTime3;
                                        break;

                                    case 3:
                                        tmpRS.idLog = log_data.RecordIndex4;
                                        tmpRS.tmp1 = log_data.pCardID4;
                                        tmpRS.tmp2 = log_data.RecordTypeID4.ToString();
                                        tmpRS.tmp3 = log_data.RecordTime4;
                                        break;

                                    case 4:
                                        tmpRS.idLog = log_data.RecordIndex5;
                                        tmpRS.tmp1 = log_data.pCardID5;
                                        tmpRS.tmp2 = log_data.RecordTypeID5.ToString();
                                        tmpRS.tmp3 = log_data.RecordTime5;
                                        break;
                                }

                                // Only record type 9 gets the output-signal direction; every other
                                // type gets the input-signal direction.
                                if (tmpRS.tmp2.ToInt() == 9) {
                                    tmpRS.logAction = oConnType;
                                } else {
                                    tmpRS.logAction = iConnType;
                                }
                            
                                tmpRS.deviceNum = this.devNum;
                                tmpRS.logCode = 0;
                                tmpRS.logMode = 0;

                                try {
                                    // The time text is parsed with the PC's installed UI culture.
                                    // A text that does not parse is logged and ends the current
                                    // five-record block, so that record is not added.
                                    DateTime record_time = DateTime.Parse(tmpRS.tmp3, System.Globalization.CultureInfo.InstalledUICulture);
                                    
                                    tmpRS.logTime = record_time;
                                    // A clone is added, so the list holds its own TS_Record
                                    // instance.
                                    records.Add((TS_Record)tmpRS.Clone());

                                } catch (Exception ex) {
                                    tsglobal.WriteLog("[Ex]CV->GetRecords: DateTime parse failed. " + ex.Message, false);
                                    break;
                                }
                                
                                if (isBackground) {
                                    if (bgw.CancellationPending) {
                                        break;
                                    }

                                    // Progress is reported every fifth record as a share of
                                    // NumRecords. For example, 10 downloaded of 40 gives 25.
                                    if ((records_downloaded % 5) == 0) {
                                        int percentual = (int)((records_downloaded * 100L) / NumRecords);
                                        bgw.ReportProgress(percentual, this);
                                    }
                                }

                                // Counted only after a successful parse. The wipe step needs this
                                // count to equal NumRecords.
                                records_downloaded++;
                                
                            }
                        }
                    }

                    // popolo il campo idUser
                    if (records != null && records.Count > 0) {
                        // Second pass: looks up each record's card on the device to turn its
                        // WorkID into idUser.
                        foreach (TS_Record tmpRS in records) {
                            if (tsglobal.STOP_ALL || bgw.CancellationPending) {
                                EReportStatus(DeviceStatusReport.Canceling, (string)null);
                                break;
                            }
                            CTUSERINFO_VP ut;
                            ut = new CTUSERINFO_VP();

                            string card_id = tmpRS.tmp1;
                            this.CV.CVGetUserRightInf(0, ref card_id, out ut, out ret);

                            // A numeric WorkID is used directly. Otherwise idUser keeps its
                            // default unless the PIN lookup below finds a match.
                            if (ret == 0 && ut.WorkID.IsNumeric()) {
                                tmpRS.idUser = tsglobal.CInt(ut.WorkID);
                            } else {
                                // ID utente non numerico. Provo a verificare se c'è una flex-card e se il risultato è unico per base dati,
                                // altrimenti inserisco comunque il pasaggio senza id utente, sperando in future riconciliazioni
                                if (tmpRS.tmp1.Replace("F", "0").IsNumeric() && tmpRS.tmp1.ToString().Substring(6, 2) == "00") {
                                    // Provo a estrarre i dati usando una flexcard (usando il Like '1111%00' ma poi devo completarlo usando gli 0 di fondo)

                                    string pwd = tmpRS.tmp1.ToString().Substring(0, 6).Replace("F", "0");
                                    // Card strings whose last two characters are "00" are treated
                                    // as PIN-only entries, matching how SetUsers pads a PIN to
                                    // eight characters on the right. The first six characters,
                                    // with F turned into 0, are the first candidate PIN.
                                    string sql = "SELECT idUser FROM ts_users WHERE (Pwd = '" + pwd + "'";

                                    // Adds each shorter form while trailing zeros are cut off,
                                    // because the padding hides how many zeros belonged to the
                                    // PIN. For "123000" the query matches 123000, 12300, 1230 and
                                    // 123, and stops at "123" because it no longer ends in 0.
                                    while (true) {
                                        pwd = pwd.Substring(0, pwd.Length - 1);
                                        if (pwd.Length == 0) { break; }

                                        sql += " Or Pwd = '" + pwd + "'";

                                        if (pwd.Substring(pwd.Length - 1, 1) != "0") { break; }
                                    }

                                    sql += ") ORDER BY idUser";
                                    // The query is ordered by idUser. No match leaves the record
                                    // without a user id.
                                    int? tmp_id = mysql.Scalar<int?>(sql);

                                    if (tmp_id != null) {
                                        tmpRS.idUser = (int)tmp_id;
                                    }
                                }
                            }

                            // One step event per record, whether or not a user was found.
                            EReportStatus(DeviceStatusReport.GetRecordsStep, (string)null);
                        }
                    }

                    // svuoto dispositivo
                    if (isBackground && records != null && records.Count > 0) {

                        // Wipes only when the run was not cancelled and every record on the device
                        // was downloaded. The device must also hold at least the threshold. For
                        // example, with threshold 500, a device with 480 records is left alone,
                        // while one with 600 records, all 600 downloaded, is cleared.
                        if (!bgw.CancellationPending && NumRecords >= records_to_wipe && NumRecords > 0 && NumRecords == records_downloaded) {
                            if (DelRecords()) {
                                if (tsglobal.Iapp.shortcut_smartsync_logger)
                                    tsglobal.WriteLog(String.Format("{0}: records wiped by SmartSync [threshold reached: {1}/{2}]",
                                        this.devicename_for_log, NumRecords, records_to_wipe.ToString()), false);
                            }
                        }
                    }
                }

                // A cancelled background run does not report Completed. Its Canceling event was
                // already raised inside the loops.
                if (!bgw.CancellationPending) {
                    EReportStatus(DeviceStatusReport.Completed, (string)null);
                }

            } catch (Exception Ex) {
                // On error the records read so far are still returned, unless the background run
                // was cancelled.
                Console.WriteLine("CV->GetRecords [" + addr + "] " + this.devicename_for_log + " eccezione generata: " + Ex.Message);

                if (!isBackground) {
                    Cursor.Current = System.Windows.Forms.Cursors.Default;
                    MessageBox.Show(Ex.Message, "Oops!", MessageBoxButtons.OK, MessageBoxIcon.Error);
                }

                EReportStatus(DeviceStatusReport.Error, Ex.Message);
            }

            // Reset in every mode, including background runs, which never set the wait cursor.
            Cursor.Current = System.Windows.Forms.Cursors.Default;

            Console.WriteLine("CV->GetRecords: finito");

            // A cancelled background run returns null rather than a partial list, so callers can
            // tell it apart from a finished download.
            if (isBackground && bgw.CancellationPending) {
                records = null;
            }

            return records;
        }

        public bool SyncClock()
        {
            return SyncClock(DateTime.Now);
        }

        /// <summary>
        /// Sends the time as a 14-character string: yyMMddHHmmss followed by the day-of-week number
        /// padded to two digits. For example, 14:05:09 on a Sunday ends in "140509" + "00". Returns
        /// true when the device accepts it.
        /// </summary>
        public bool SyncClock(DateTime date_and_time) 
        {
            ret = -1;

            Console.WriteLine(this.devicename_for_log + ": sync clock with time " + date_and_time.ToString("F"));

            string DateTimeString = date_and_time.ToString("yyMMddHHmmss");
            // Relies on the DayOfWeek number, Sunday being 0, to give two digits such as "03".
            string DayOfWeek = date_and_time.DayOfWeek.ToInt().ToString().PadLeft(2, '0');
            DateTimeString += DayOfWeek;

            this.CV.CVSetTime(0, ref DateTimeString, out ret);

            return (ret == 0);
        }

        /// <summary>
        /// Svuota memoria (Eventi) del dispositivo
        /// </summary>
        /// <returns>True se l'operazione, secondo le verifiche effettuate, è andata a buon fine, False in caso di errore</returns>
        public bool DelRecords()
        {
            int ret = -1;

            // The count is seeded from info.iRec, so info must have been filled by GetInfo or
            // GetRecordsCount. Otherwise this line throws a NullReferenceException.
            UInt32 NumRecords = (UInt32)this.info.iRec;
            this.CV.CVReadRecordIndexFor_V4XX(0, ref NumRecords, out ret);

            // Clears only if the device still holds exactly as many records as when the count was
            // stored. Records added after the download would otherwise be lost without having been
            // read.
            if (ret == 0 && ((int)NumRecords == this.info.iRec)) {
                this.CV.CVClearEventInfo(0, out ret);
            } else {
                Console.WriteLine("CV->DelRecords " + this.devicename_for_log + ": svuotamento memoria non eseguito");
                return false;
            }

            return ret == 0;
        }

        /// <summary>
        /// Reads every device user into CVUserList and assigns free ids to users whose WorkID is
        /// not numeric. Those users are removed from the device and written back with the new id.
        /// Returns the users as CTS_User. It returns null when the device has no users, when Cancel
        /// is set, or on an exception.
        /// </summary>
        public List<CTS_User> GetUsers(ref bool Cancel)
        {
            CVUserList = new List<CVUser>();
            try {
                int ret;
                // User slots 1 through 2000 are scanned. The loop stops early once as many users
                // as the device reported have been read.
                int MaxUsers = 2000;
                UInt16 NumUtenti = 0;
                this.CV.CVGetUserNumber(0, ref NumUtenti, out ret);

                // On an empty device CVUserList is left as an empty list, so SetUsers can still
                // use it.
                if (NumUtenti == 0) {
                    return null;
                }

                EReportStatus(DeviceStatusReport.GetUsersStart, (int)NumUtenti);

                int UserCount = 0;

                for (int i = 1; i <= MaxUsers; i++) {

                    if (Cancel) {
                        EReportStatus(DeviceStatusReport.Canceling, (string)null);
                        return null;
                    }

                    CTUSERINFO_VP ut = new CTUSERINFO_VP();

                    UInt16 iGroupId = 0;
                    UInt16 groupID = 0;

                    // A non-zero ret means the slot is empty or unreadable, and it is skipped.
                    this.CV.CVReadUserInfo(0, (ushort)i, ref ut.CardID, ref ut.Password, ref iGroupId, ref groupID, out ret);

                    if (ret == 0) {
                        EReportStatus(DeviceStatusReport.GetUsersStep);

                        ut.SegmentID = (sbyte)iGroupId;

                        this.CV.CVGetUserRightInf(0, ref ut.CardID, out ut, out ret);

                        if (ret == 0) {
                            // non è strettamente necessario estrarre l'id utente dal serial perchè in lettura viene restituito correttamente l'id. In scrittura invece no
                            int userid = (ut.WorkID.IsNumeric() ? ut.WorkID.ToInt() : 0);
                            // With a non-numeric WorkID both id and name are left blank. The id is
                            // then 0, which triggers the id assignment below.
                            string username = (ut.WorkID.IsNumeric() ? ut.PersonalInfo.Trim() : "");
                            string card;
                            string pwd;

                            string hex_card = ut.CardID;
                            string hex_pwd = ut.Password;

                            // PIN-only entry: an all-digit card string ending in "00" holds the
                            // PIN in its first six characters. Trailing zeros are stripped off, so
                            // "12300000" gives PIN "123".
                            if (ut.CardID.IsNumeric() && ut.CardID.Substring(6, 2) == "00") {
                                card = "";
                                pwd = ut.CardID.Substring(0, 6);
                                foreach (char c in pwd.Reverse()) {
                                    if (c != '0') { break; }

                                    pwd = pwd.Substring(0, pwd.Length - 1);
                                }
                            } else {
                                // Card entry: the card string is hex and is turned into the
                                // decimal number. For example, "00003039" becomes 12345.
                                long tmp = Convert.ToInt64(ut.CardID, 16);
                                card = tmp.ToString();
                                pwd = "";

                                string ut_Password = ut.Password.Trim();

                                // These three values are treated as "no PIN"; SetUsers writes
                                // "FFFFFF" for card-only users.
                                if (ut_Password == "000000" || ut_Password == "888888" || ut_Password == "FFFFFF") {
                                    pwd = "";
                                } else {
                                    pwd = ut_Password;
                                    foreach (char c in pwd.Reverse()) {
                                        if (c != '0') { break; }
                                        pwd = pwd.Substring(0, pwd.Length - 1);
                                    }
                                }
                            }

                            UserCount++;
                            CVUserList.Add(new CVUser { UserID = userid, UserName = username, GroupID = ut.SegmentID, Pwd = pwd, Card = card, HexCard = hex_card, HexPwd = hex_pwd });

                        }

                    }
                    // Stops once the device's reported count is reached, so sparse slots beyond it
                    // are not read.
                    if (UserCount == NumUtenti) {
                        break;
                    }
                }

                // Se il record non ha ID utente lo aggiungo con il primo ID disponibile
                if (CVUserList.Count > 0) {
                    foreach (CVUser u in CVUserList) {

                        if (Cancel) {
                            EReportStatus(DeviceStatusReport.Canceling, (string)null);
                            return null;
                        }

                        // Finds the smallest id not used in the cached list. The scan restarts
                        // from the top after each hit. With ids {1, 2, 4} it tries 1 and 2, which
                        // are taken, and settles on 3.
                        if (u.UserID == 0) {
                            // Verifico il primo id disponibile e attribuisco quello all'utente
                            bool first_id_is_set = false;
                            int new_id = 1;

                            do {
                                bool is_id_unused = true;

                                // Verifico se l'id è già stato utilizzato
                                for (int i = 0; i <= CVUserList.Count - 1; i++) {
                                    if (CVUserList[i].UserID == new_id) {
                                        is_id_unused = false;
                                        new_id += 1;
                                        break;
                                        // Verifico l'ID successivo
                                    }
                                }

                                // Se non è mai stato usato imposto il nuovo id al dispositivo e aggiorno la lista degli utenti
                                first_id_is_set = is_id_unused;

                            } while (!(first_id_is_set == true));

                            if (first_id_is_set) {
                                string hex_card_to_remove = u.HexCard;
                                // The old entry is removed before re-registering under the same
                                // card and PIN. If removal fails, the user keeps id 0.
                                this.CV.CVRemoveUserInfo(0, ref hex_card_to_remove, out ret);
                                if (ret == 0) {
                                    CTUSERINFO_VP loc_utente = new CTUSERINFO_VP();

                                    loc_utente.WorkID = new_id.ToString();
                                    // Zero-pads the new id to six characters, so 3 becomes
                                    // "000003".
                                    do {
                                        loc_utente.WorkID = "0" + loc_utente.WorkID;
                                    } while (loc_utente.WorkID.Length < 6);

                                    loc_utente.CardID = u.HexCard;
                                    loc_utente.Password = u.HexPwd;
                                    loc_utente.SegmentID = (sbyte)u.GroupID;
                                    loc_utente.PersonalInfo = "";

                                    sbyte v_Error = (sbyte)0;
                                    this.CV.CVMulti_UserRegistry(0, 1, ref v_Error, ref loc_utente, out ret);

                                    // The cached id changes only when the device accepted the
                                    // entry. Later users then see that id as taken.
                                    if ((ret == 0) && (v_Error == 0)) {
                                        u.UserID = new_id;
                                    }
                                }
                            }

                        }
                    }

                }

                // Converts the cache to CTS_User with isAdmin always false; GroupID becomes
                // tzGroup.
                List<CTS_User> ret_val = new List<CTS_User>();

                foreach (CVUser u in CVUserList) {
                    ret_val.Add(new CTS_User() { idUser = u.UserID, Username = u.UserName, Pwd = u.Pwd, Card = u.Card, tzGroup = u.GroupID, isAdmin = false });
                }

                EReportStatus(DeviceStatusReport.Completed, UserCount);
                return ret_val;

            } catch (Exception ex) {
                EReportStatus(DeviceStatusReport.Error, ex.Message);
                Console.WriteLine("EX popola_array_utenti_device(CV): " + ex.Message);
                return null;
            }
        }

        /// <summary>
        /// Writes each user to the device as a card-only, PIN-only or card plus PIN entry. Existing
        /// entries are matched by idUser in CVUserList and removed first. ret_val records success,
        /// failure, incomplete (no card and no PIN) or uncompatible (card already used by another
        /// cached user) for each user.
        /// </summary>
        public dev_userCmd_result SetUsers(List<CTS_User> users, ref bool StopCommand)
        {
            int aggiunti = 0;
            int aggiornati = 0;
            int saltati = 0;

            dev_userCmd_result ret_val = new dev_userCmd_result(Edevice_command.SetUsers, users);

            try {
                // Loads the device user cache when it has not been read yet, so existing entries
                // can be matched and removed.
                if (this.CVUserList == null) { GetUsers(ref StopCommand); }
                EReportStatus(DeviceStatusReport.SetUsersStart, users.Count);

                foreach (var u in users) {
                    if (StopCommand) break;

                    EReportStatus(DeviceStatusReport.SetUsersStep, u.idUser);

                    // nome da visualizzare, 23 caratteri max
                    string nome = u.Username.Substring(0, (u.Username.Length <= 23) ? u.Username.Length : 23).Trim();

                    // A card value of "0" counts as no card.
                    string carta = (u.Card == "0") ? "" : u.Card;
                    int iGroup = u.tzGroup;

                    // Group 1 and any group above 15 are sent as group 0; the cache still keeps
                    // the original tzGroup.
                    if (u.tzGroup == 1) {
                        // orari extra, gruppo vuoto
                        iGroup = 0;
                    } else {
                        if (u.tzGroup > 15) {
                            iGroup = 0;
                        }
                    }

                    // Users with neither card nor PIN are skipped as incomplete.
                    if (carta.Length > 0 || u.Pwd.Length > 0) {
                        int dev_index = -1;
                        bool card_already_exist = false;

                        if (this.CVUserList.Count > 0) {
                            for (int i = 0; i <= this.CVUserList.Count - 1; i++) {
                                if (this.CVUserList[i].UserID == u.idUser) {
                                    dev_index = i;
                                    break;
                                }
                            }

                            if (carta.Length > 0) {
                                for (int i = 0; i <= this.CVUserList.Count - 1; i++) {
                                    // The duplicate check compares decimal card strings and
                                    // ignores the user's own entry. Re-sending a user with the
                                    // same card is therefore allowed.
                                    if (this.CVUserList[i].Card == carta && i != dev_index) {
                                        card_already_exist = true;
                                        break;
                                    }
                                }
                            }
                        }

                        if (!card_already_exist) {

                            // Starting at 0 lets new users, who need no removal, go straight to
                            // registration.
                            int ret = 0;

                            if (dev_index > -1) {
                                this.CV.CVRemoveUserInfo(0, ref this.CVUserList[dev_index].HexCard, out ret);
                            }

                            if (ret == 0) {

                                string new_hex_card = carta;
                                string new_hex_pwd = u.Pwd;

                                int inputType;
                                // Card plus PIN: the decimal card becomes hex, so 12345 gives
                                // "3039", and the PIN stays. Card only: the PIN becomes "FFFFFF".
                                // PIN only: the PIN takes the card slot and the PIN slot gets
                                // "FFFFFF".
                                if (new_hex_card.Length > 0 && new_hex_pwd.Length > 0) {
                                    // tessera + pwd (2)
                                    new_hex_card = new_hex_card.ToInt().ToString("X");
                                    inputType = 2;
                                } else if (new_hex_card.Length > 0 && new_hex_pwd.Length == 0) {
                                    // tessera senza pwd (0)
                                    new_hex_card = new_hex_card.ToInt().ToString("X");
                                    new_hex_pwd = "FFFFFF";
                                    inputType = 0;
                                } else {
                                    // solo pwd (1)
                                    new_hex_card = new_hex_pwd;
                                    new_hex_pwd = "FFFFFF";
                                    inputType = 1;
                                }

                                // Examples: card "3039" becomes "00003039", and PIN-only "123"
                                // becomes "12300000". GetUsers and GetRecords decode that form
                                // back to "123".
                                if (new_hex_card.Length < 8) {
                                    // per accettare una pwd o una card bisogna avere 8 caratteri. Se è solo pwd metto a dx gli 0, altrimenti li metto a sinistra
                                    if (inputType == 1) {
                                        // se è solo pwd pad right
                                        new_hex_card = new_hex_card.PadRight(8, '0');
                                    } else {
                                        // altrimenti pad left
                                        new_hex_card = new_hex_card.PadLeft(8, '0');
                                    }
                                }

                                // Il codice PIN viene inserito a destra, a sinistra devono rimanere tutti 0
                                new_hex_pwd = new_hex_pwd.PadRight(6, '0');

                                // l'ID utente viene riempito a sx con tutti 0
                                CTUSERINFO_VP new_ut = new CTUSERINFO_VP();
                                // The user id is sent as six zero-padded digits, so 42 becomes
                                // "000042".
                                new_ut.WorkID = u.idUser.ToString().PadLeft(6, '0');
                                new_ut.CardID = new_hex_card;
                                new_ut.Password = new_hex_pwd;
                                new_ut.SegmentID = (sbyte)iGroup;
                                new_ut.PersonalInfo = nome;

                                sbyte v_Error = 0;
                                // se funziona lo inserico nella lista con l'id corretto
                                this.CV.CVMulti_UserRegistry(0, 1, ref v_Error, ref new_ut, out ret);
                                // Success needs both the call result and the per-entry error from
                                // CVMulti_UserRegistry to be 0.
                                if ((ret == 0) && (v_Error == 0)) {
                                    EReportStatus(DeviceStatusReport.SetUsersUpdate, u.idUser);

                                    // Keeps the cache in step so later users in the same call are
                                    // checked against the new data.
                                    if (dev_index == -1) {
                                        // se non esiste lo aggiungo
                                        this.CVUserList.Add(new CVUser {UserID = u.idUser, UserName = u.Username, GroupID = u.tzGroup, Pwd = u.Pwd, Card = u.Card, HexCard = new_hex_card, HexPwd = new_hex_pwd});
                                        aggiunti++;
                                    } else {
                                        // altrimenti lo aggiorno
                                        CVUser ut = this.CVUserList[dev_index];
                                        ut.UserID = u.idUser;
                                        ut.UserName = u.Username;
                                        ut.GroupID = u.tzGroup;
                                        ut.Pwd = u.Pwd;
                                        ut.Card = u.Card;
                                        ut.HexCard = new_hex_card;
                                        ut.HexPwd = new_hex_pwd;
                                        aggiornati++;
                                    }
                                    ret_val.SetSuccess(u);
                                } else {
                                    ret_val.SetFailed(u);
                                }
                            } else {
                                ret_val.SetFailed(u);
                            }

                        } else {
                            // Card already used by another cached user; nothing is written for
                            // this one.
                            saltati++;
                            ret_val.SetValue(u, e_device_cmd_result.uncompatible);
                        }

                    } else {
                        saltati++;
                        ret_val.SetValue(u, e_device_cmd_result.incomplete);
                    }
                }

                // When StopCommand ended the loop, the success count is reported with Canceling
                // instead of Completed.
                if (!StopCommand) {
                    EReportStatus(DeviceStatusReport.Completed, ret_val.CountSuccess);
                } else {
                    EReportStatus(DeviceStatusReport.Canceling, ret_val.CountSuccess);
                }
                Console.WriteLine("CV->Upload: upload terminated");

            } catch (Exception ex) {
                Console.WriteLine("[Ex]CV->Upload: " + ex.Message); ;
                EReportStatus(DeviceStatusReport.Error, ex.Message);
            }

            return ret_val;
        }

        public bool OpenDoor()
        {
            throw new NotSupportedException();
        }

        /// <summary>
        /// Removes each user's device entry, found through the cached HexCard for that idUser.
        /// CVUserList must already be loaded; if it is null the first lookup throws and Error is
        /// reported. Users without card and PIN, or not in the cache, get no result entry in
        /// ret_val.
        /// </summary>
        public dev_userCmd_result DelUsers(List<CTS_User> users, ref bool StopCommand)
        {
            EReportStatus(DeviceStatusReport.DelUsersStart, users.Count);

            dev_userCmd_result ret_val = new dev_userCmd_result(Edevice_command.DelUsers, users);

            try {
                foreach (var u in users) {
                    EReportStatus(DeviceStatusReport.DelUsersStep, u.idUser);
                    CVUser du = this.CVUserList.FirstOrDefault(x => x.UserID == u.idUser);

                    string card = u.Card;
                    string pwd = u.Pwd;
                    
                    // The card and PIN come from the incoming user, but removal uses the hex card
                    // from the cache.
                    if (card.Length > 0 || pwd.Length > 0) {
                        if (du != null && du.HexCard.Length > 0) {
                            string hex_card = du.HexCard;
                            this.CV.CVRemoveUserInfo(0, ref hex_card, out ret);
                            if (ret == 0) {
                                ret_val.SetSuccess(u);
                            } else {
                                ret_val.SetFailed(u);
                            }

                            EReportStatus(DeviceStatusReport.DelUsersUpdate, u.idUser);

                        }
                    }
                }

                // Completed is reported with the number of successful removals, even when some
                // failed.
                EReportStatus(DeviceStatusReport.Completed, ret_val.CountSuccess);
                Console.WriteLine("CV->Delete: upload completed");

            } catch (Exception ex) {
                Console.WriteLine("[Ex]CV->Delete: " + ex.Message);
                EReportStatus(DeviceStatusReport.Error, ex.Message);
            }
            return ret_val;
        }

        /// <summary>
        /// Biometric data is not handled by this device; all four biometric methods throw
        /// NotSupportedException.
        /// </summary>
        public List<bioInfo> GetBiometricData()
        {
            throw new NotSupportedException();
        }

        public void SetBiometricData(bioInfo BioData)
        {
            throw new NotSupportedException();
        }

        public List<bioInfo> GetBiometricData(int idUser)
        {
            throw new NotSupportedException();
        }

        public void SetBiometricData(List<bioInfo> BioDataList)
        {
            throw new NotSupportedException();
        }
        #endregion
    }
}
