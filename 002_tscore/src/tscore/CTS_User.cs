/*
 * Loads, merges and saves an employee user record in the MySQL table ts_users, along with its
 * joined rule row and its biometric list. Rows can be loaded by database id or by user number, and
 * each loader ends up filling fields from one DataRow. Save uses user number and database id to
 * choose between insert and update, and on a partial save it fills empty fields from the stored
 * row first. Derived properties build display names, a spaced hexadecimal card string, and MD5
 * hashes of login and biometric data.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using MySql.Data.MySqlClient;
using ToolKit;

namespace tscore
{
    public class CTS_User
    {
        private string username;
        public virtual int idUser { get; set; }
        /// <summary>
        /// The getter falls back to FullName when the stored name is empty. Code that tests
        /// Username.Length can therefore see a non-zero length even when no username was set.
        /// </summary>
        public string Username
        {
            get
            {
                if (username.Length > 0)
                    return username;
                else
                    return FullName;
            }
            set
            {
                if (value != null)
                    username = value.Trim();
                else
                    username = "";
            }
        }
        public string Nome { get; set; }
        public string Cognome { get; set; }
        public bool isAdmin { get; set; }
        public string Card { get; set; }
        public string Pwd { get; set; }
        public int tzGroup { get; set; }
        public virtual int idDept { get; set; }
        public string sex { get; set; }
        public string nation { get; set; }
        public string tel1 { get; set; }
        public string tel2 { get; set; }
        public string email { get; set; }
        public string CF { get; set; }
        public string code { get; set; }
        public string company_code { get; set; }
        public string tax_code { get; set; }
        public string bank_code { get; set; }
        public string specialty { get; set; }
        public DateTime bDay { get; set; }
        public DateTime dAssunzione { get; set; }
        public byte[] Pict;
        public TS_User_Rules Rules { get; set; }
        public bool enabled { get; set; }
        /// <summary>
        /// Becomes true once a database row id is known, either from a load or from a successful
        /// insert in Save.
        /// </summary>
        public bool IsInitialized { get { return idUser_db != 0; } }


        private List<bioInfo> _Bio { get; set; }
        /// <summary>
        /// When the list has not been loaded, each read returns a new empty list, so items added to
        /// it are lost. Load the list with GetBio before editing or saving.
        /// </summary>
        public List<bioInfo> Bio
        {
            get
            {
                if (_Bio != null)
                    return _Bio;
                else
                    return new List<bioInfo>();
            }
        }

        public string tmp1 { get; set; }
        public string tmp2 { get; set; }

        /// <summary>
        /// Turns the decimal card number into upper-case hex, padded to an even length, then
        /// regroups it into space-separated byte pairs. A blank card yields "". Convert.ToUInt64
        /// throws FormatException on a non-numeric card. Example: "4095" gives "FFF", which is
        /// padded to "0FFF".
        /// </summary>
        public string CardIRIS
        {
            get
            {
                string _iris = "";
                if (string.IsNullOrWhiteSpace(Card))
                    _iris = "00000000";
                else
                    _iris = Convert.ToUInt64(Card.ToString()).ToString("X");

                // add first 0 if odd value
                if (_iris.Length % 2 > 0)
                    _iris = "0" + _iris;

                // The "00000000" placeholder for a blank card is turned into "" here and never
                // reaches the output.
                if (_iris != "00000000")
                {
                    var _startLen = _iris.Length;

                    // split space on 2 char
                    _iris = string.Join("", _iris.explode(2).Reverse());

                    // Puts a space after every two characters. For an 8-character string, i runs
                    // from 0 to 2 and inserts at positions 2, 5 and 8, giving "xx xx xx xx". For a
                    // 2-character string the loop does not run.
                    for (int i = 0; i <= (_startLen / 2 - 2); i++)
                    {
                        var _pos = (i + 1) * 2 + i;
                        _iris = _iris.Insert(_pos, " ");
                    }
                }
                else
                    _iris = "";

                return _iris;
            }
        }
        public virtual string FullName
        {
            get { return (Cognome + " " + Nome).Trim(); }
        }

        /// <summary>
        /// Uses the surname and first name first, then the username, and finally the bracketed user
        /// number. Example: with empty names and an empty username, user 42 gives "[42]".
        /// </summary>
        public string GetFullName
        {
            get
            {
                string _s = "";
                if ((Cognome + ' ' + Nome).Trim().Length > 0)
                    _s = (Cognome + ' ' + Nome).Trim();
                else if (Username.Trim().Length > 0)
                    _s = Username.Trim();
                else
                    _s = $"[{idUser}]";

                return _s;
            }
        }
        /// <summary>
        /// Uses the same fallback order as GetFullName but always appends the bracketed user
        /// number.
        /// </summary>
        public string GetFullNameWithID
        {
            get
            {
                string _s = "";
                if ((Cognome + ' ' + Nome).Trim().Length > 0)
                    _s = (Cognome + ' ' + Nome).Trim() + string.Format(" [{0}]", idUser);
                else if (Username.Trim().Length > 0)
                    _s = $"{Username.Trim()} [{idUser}]";
                else
                    _s = $"[{idUser}]";

                return _s;
            }
        }

        public virtual bool IsMinimal { get; set; }

        /// <summary>
        /// Campo primario database ID usato per gli updates
        /// </summary>
        public virtual int idUser_db { get; set; }

        /// <summary>
        /// Init user against basic values
        /// </summary>
        public CTS_User()
        {
            idUser = 0;
            idUser_db = 0;
            Username = "";
            Nome = "";
            Cognome = "";
            isAdmin = false;
            Card = "";
            Pwd = "";
            tzGroup = 1;
            idDept = 1;
            sex = "";
            nation = "";
            tel1 = "";
            tel2 = "";
            email = "";
            CF = "";
            code = "";
            company_code = "";
            specialty = "";
            tax_code = "";
            bank_code = "";
            dAssunzione = DateTime.Today;
            bDay = DateTime.Today;
            Pict = null;
            Rules = new TS_User_Rules();
            enabled = true;

            tmp1 = "";
            tmp2 = "";

            // utente con valori minimi
            IsMinimal = true;
        }

        /// <summary>
        /// Init user against DATABASE table ROW
        /// </summary>
        /// <param name="dr">DataRow from ts_users table query</param>
        public CTS_User(DataRow dr)
        {
            // This constructor does not chain to the parameterless one, so every field must come
            // from the row. If a column is missing, the loader throws.
            LoadUserFromDB(dr);
        }
        /// <summary>
        /// Init user against DATABASE user ID
        /// </summary>
        /// <param name="UserID">User No.</param>
        public CTS_User(int UserID) : this()
        {
            // The chained default constructor runs first. A lookup that finds no row therefore
            // leaves the default values in place, with idUser_db still 0.
            LoadUserFromDB(UserID);
        }

        public CTS_User(int UserID, bool idDB) : this()
        {
            LoadUserFromDB(UserID, idDB);
        }
        public CTS_User(int UserID, bool idDB, MySqlConnection cn) : this()
        {
            LoadUserFromDB(UserID, idDB, cn);
        }
        /// <summary>
        /// Copies one row of ts_users, joined with ts_users_rules, into this instance. Any failure
        /// resets the id, logs the message and throws a new generic exception, so the original
        /// exception type is not passed on.
        /// </summary>
        private void LoadUserFromDB(DataRow dr)
        {
            try
            {
                idUser_db = dr["id"].ToInt();
                idUser = dr["idUser"].ToInt();
                Cognome = dr["name_last"].ToString();
                Nome = dr["name_first"].ToString();
                Username = dr["username"].ToString();
                idDept = dr["idDept"].ToInt();
                Card = dr["Card"].ToString();
                Pwd = dr["Pwd"].ToString();
                enabled = dr["enabled"].ToBool();
                isAdmin = dr["isAdmin"].ToBool();
                tzGroup = dr["tzGroup"].ToInt();

                // DB null in the optional text columns becomes "". Null birth and hire dates
                // become today.
                sex = ToolKit.common.IsDBNullOrNothing(dr["sex"]) ? "" : dr["sex"].ToString();
                tel1 = !ToolKit.common.IsDBNullOrNothing(dr["tel1"].ToString()) ? dr["tel1"].ToString() : "";
                tel2 = !ToolKit.common.IsDBNullOrNothing(dr["tel2"].ToString()) ? dr["tel2"].ToString() : "";
                CF = dr["cf"].ToString();
                code = dr["code"].ToString();
                company_code = dr["company_code"].ToString();
                tax_code = dr["tax_code"].ToString();
                bank_code = dr["bank_code"].ToString();
                specialty = ToolKit.common.IsDBNullOrNothing(dr["specialty"]) ? "" : dr["specialty"].ToString();
                email = !ToolKit.common.IsDBNullOrNothing(dr["email"].ToString()) ? dr["email"].ToString() : "";
                nation = !ToolKit.common.IsDBNullOrNothing(dr["nation"].ToString()) ? dr["nation"].ToString() : "";
                bDay = ToolKit.common.IsDBNullOrNothing(dr["bDay"]) ? DateTime.Today : dr.Field<DateTime>("bDay");
                dAssunzione = ToolKit.common.IsDBNullOrNothing(dr["dAssunzione"]) ? DateTime.Today : dr.Field<DateTime>("dAssunzione");
                // Pict is only set when the column has data. Otherwise it keeps whatever value it
                // had before.
                if (!ToolKit.common.IsDBNullOrNothing(dr["pict"]))
                    Pict = (byte[])dr["pict"];
                
                IsMinimal = false;
                // The rules are read from the same joined row. When no rule row matched the join,
                // the rules object gets default values.
                Rules = new TS_User_Rules(dr);
            }
            catch (Exception ex)
            {
                idUser_db = 0;
                Console.WriteLine("EX TS_User.New[" + dr.ToString() + "]: " + ex.Message);
                IsMinimal = true;
                throw new Exception("Lettura utente fallita");
            }
        }

        /// <summary>
        /// Opens and disposes its own connection. idDB = true searches on the row id, and false
        /// searches on the user number.
        /// </summary>
        private void LoadUserFromDB(int UserID, bool idDB = true)
        {
            using (var cn = mysql.NewCN())
                LoadUserFromDB(UserID, idDB, cn);
        }
        private void LoadUserFromDB(int UserID, bool idDB, MySqlConnection cn)
        {
            try
            {
                string q = "";

                // UserID is an int, so the interpolated value can only be digits. idDB selects the
                // column that is matched: u.id or u.idUser.
                if (idDB)
                    q = $"SELECT * FROM ts_users u LEFT OUTER JOIN ts_users_rules r ON r.rls_user_index = u.id " + $"WHERE u.id = {UserID} LIMIT 1";
                else q = $"SELECT * FROM ts_users u LEFT OUTER JOIN ts_users_rules r ON r.rls_user_index = u.id " + $"WHERE u.idUser = {UserID} LIMIT 1";

                DataTable dt = mysql.FillDT(cn, q);
                // When no row is found, the object is left as set by the constructor, and
                // IsInitialized stays false.
                if (dt.Rows.Count > 0)
                    LoadUserFromDB(dt.Rows[0]);
                else
                    IsMinimal = true;
                dt.Dispose();
            }
            catch (Exception ex)
            {
                // This also catches the exception rethrown by the DataRow loader, so callers
                // always receive the same generic message.
                IsMinimal = true;
                idUser_db = 0;
                Console.WriteLine($"EX TS_User.New[{UserID}-{idDB}]: {ex.Message}");
                throw new Exception("Lettura utente fallita");
                }
        }


        /// <summary>Create minimal user object from Queue table datarow</summary>
        /// <param name="dru"></param>
        public static CTS_User CreateUserForQueue(DataRow dru)
        {
            // The queue row names the user number column "num". Field<int> and Field<bool> throw
            // on DB null. IsMinimal stays true because only the login fields are filled.
            var user = new CTS_User();
            user.idUser_db = dru.Field<int>("id");
            user.idUser = dru.Field<int>("num");
            user.Cognome = dru["name_last"].ToString();
            user.Nome = dru["name_first"].ToString();
            user.Username = dru["username"].ToString();
            user.idDept = dru.Field<int>("idDept");

            user.Card = dru["Card"].ToString();
            user.Pwd = dru["Pwd"].ToString();
            user.isAdmin = dru.Field<bool>("isAdmin");
            user.tzGroup = dru.Field<int>("tzGroup");

            return user;
        }


        /// <summary>Make new dictionary for user lookup from a List<TS_User></summary>
        /// <param name="users"></param>
        public static Dictionary<int, CTS_User> CreateDictionaryFromList(List<CTS_User> users)
        {
            Dictionary<int, CTS_User> dict = new Dictionary<int, CTS_User>();
            // If two users share a user number, the later one in the list replaces the earlier
            // entry. A null list throws.
            users.ForEach(u => dict[u.idUser] = u);

            return dict;
        }

        /// <summary>Lista di stringhe di informazioni dell'utente</summary>
        public List<string> UserHashStrings
        {
            // Lists the login-relevant fields in a fixed order. For user number 0 it returns null,
            // and UserHash then also returns null.
            get
            {
                // Returns null for user number 0; UserHash then returns null as well.
                if (this.idUser == 0)
                    return null;

                return new List<string>()
                {
                        Username,
                        GetCard().ToString(),
                        Pwd,
                        isAdmin.ToInt().ToString(),
                        tzGroup.ToString()
                };
            }
        }

        /// <summary>MD5 hash of user informations</summary>
        public string UserHash
        {
            get
            {
                // When all joined fields are blank, the hash is null rather than the hash of an
                // empty string.
                var ret = string.Join("", UserHashStrings ?? new List<string>());
                if (string.IsNullOrWhiteSpace(ret))
                    return null;
                // The user number is placed before the joined fields. Example: user 5 with
                // username "ab" hashes "5ab" followed by the card, password, admin flag (0/1) and
                // time-zone group.
                return common.SimpleMD5(idUser + ret);
            }
        }
        /// <summary>MD5 hash of Bio informations</summary>
        public string BioHash
        {
            get
            {
                
                // No hash is produced for user number 0 or for an empty or unloaded Bio list.
                if (this.idUser == 0)
                    return null;
                if (Bio.Count == 0)
                    return null;

                var _bioList = new System.Text.StringBuilder(this.idUser);
                // Fields are appended in list order. GetBio sorts by bioType and then bioIndex, so
                // the hash changes if the order of the list changes.
                foreach (var bio in Bio)
                {
                    _bioList.Append(bio.bioType);
                    _bioList.Append(bio.bioIndex);
                    _bioList.Append(bio.nData1);
                    _bioList.Append(bio.sData1);
                    _bioList.Append(bio.nData2);
                    _bioList.Append(bio.sData2);
                }

                return common.SimpleMD5(_bioList.ToString());
            }
        }


        /// <summary>
        /// With refresh = false, an already loaded list is returned without touching the database.
        /// Otherwise a connection is opened and the list is reloaded.
        /// </summary>
        public List<bioInfo> GetBio(bool refresh = true)
        {
            if (!refresh && _Bio != null)
                return Bio;

            using (var _cn = mysql.NewCN())
                return GetBio(_cn);
        }

        public List<bioInfo> GetBio(MySqlConnection cn, bool refresh = true)
        {
            if (!refresh && _Bio != null)
                return Bio;

            // Clearing the cache before the query means a failed query leaves Bio empty instead of
            // holding old data.
            _Bio = null;

            var _bio = new List<bioInfo>();

            // Matches on the user number (idUser), not on the database row id.
            var _dt = mysql.FillDT("SELECT * FROM ts_users_bio WHERE idUser = @idUser ORDER BY bioType, bioIndex", cn, this.idUser);
            foreach (DataRow row in _dt.Rows)
            {
                _bio.Add(new bioInfo(row));
            }

            _Bio = _bio;
            return Bio;
        }

        public void SaveBio()
        {
            using (var _cn = mysql.NewCN())
                SaveBio(_cn);
        }

        /// <summary>
        /// Saves each loaded item on the given connection. If nothing has been loaded, Bio is empty
        /// and nothing is written.
        /// </summary>
        public void SaveBio(MySqlConnection cn)
        {
            foreach (var b in Bio)
                b.Save(cn);
        }

        /// <summary>
        /// Opens its own connection. IsDatabaseID chooses whether id matches ts_users.id or the
        /// user number.
        /// </summary>
        public static bool CheckUserExists(int id, bool IsDatabaseID = false)
        {
            using (var _cn = mysql.NewCN())
                return CheckUserExists(id, _cn, IsDatabaseID: IsDatabaseID);
        }
        public static bool CheckUserExists(int id, MySqlConnection cn, bool IsDatabaseID = false)
        {
            // Any non-null scalar counts as an existing user. The id is an int, so only digits are
            // interpolated into the SQL.
            object _UserCount = ToolKit.mysql.Scalar($"SELECT {(IsDatabaseID ? "id" : "iduser")} FROM ts_users WHERE {(IsDatabaseID ? "id" : "idUser")} = {id}", cn);
            return _UserCount != null;
        }

        public static bool CheckUserExists(CTS_User User)
        {
            using (var _cn = mysql.NewCN())
                return CheckUserExists(User, _cn) == false;
        }

        public static bool CheckUserExists(CTS_User User, MySqlConnection cn)
        {
            // Looks for a different row, with another database id, that already holds this user
            // number. Save uses this to reject duplicates when editing.
            object UserID = mysql.Scalar($"Select id FROM ts_users WHERE idUser = {User.idUser} And id <> {User.idUser_db}", cn);
            return UserID != null;
        }

        /// <summary>
        /// Opens and disposes a connection, then delegates to the overload below.
        /// </summary>
        public bool Save(out UserSaveResult result, bool partial = false)
        {
            using (var _cn = mysql.NewCN())
                return Save(_cn, out result, @partial);
        }

        /// <summary>Save user information into database.</summary>
        /// <param name="cn">MySql.Data.Connection</param>
        /// <param name="result">Output type of saving action</param>
        /// <param name="partial">(default = false)Only non void field values are saved</param>
        public bool Save(MySqlConnection cn, out UserSaveResult result, bool partial = false)
        {
            // Every path sets result: invalid number, duplicate, created, edited, or generic
            // error.
            result = UserSaveResult.undefined;

            // Valid user numbers run from 1 to 999999. Any other number is rejected before the
            // database is touched.
            if (this.idUser <= 0 || this.idUser > 999999)
            {
                result = UserSaveResult.invalid_user_number;
                return false;
            }

            string query = "";

            try
            {
                // carico da db
                if (this.idUser_db == 0) // devo ricavare l'idUser_db partendo dal numero utente
                {
                    // With no database id known, the stored row is looked up by user number. If it
                    // is found, its id is adopted and the save becomes an update. If not, a new
                    // row is inserted.
                    var user_from_db = new CTS_User(this.idUser, false, cn);
                    if (user_from_db.IsInitialized)
                    {
                        this.idUser_db = user_from_db.idUser_db;

                        // se salvataggio parziale, unisco i dati dell'utente se nulli
                        if (partial)
                        {
                            // On a partial save, empty local fields take the stored value. If the
                            // local username is contained in the stored one, the stored one is
                            // kept. Example: local "rossi" and stored "mrossi" give "mrossi".
                            if (this.Username.Length == 0 && user_from_db.Username.Length != 0)
                                this.Username = user_from_db.Username;
                            else
                            {
                                if (this.Username.Length > 0 && user_from_db.Username.IndexOf(this.Username) >= 0)
                                    this.Username = user_from_db.Username;
                            }

                            if (this.Nome.Length == 0 && user_from_db.Nome.Length > 0)
                                this.Nome = user_from_db.Nome;
                            if (this.Cognome.Length == 0 && user_from_db.Cognome.Length > 0)
                                this.Cognome = user_from_db.Cognome;

                            if (this.Pwd.Length == 0 && user_from_db.Pwd.Length > 0)
                                this.Pwd = user_from_db.Pwd;
                            if (this.Card.Length == 0 && user_from_db.Card.Length > 0)
                                this.Card = user_from_db.Card;

                            if (this.sex.Length == 0 && user_from_db.sex.Length > 0)
                                this.sex = user_from_db.sex;
                            if (this.email.Length == 0 && user_from_db.email.Length > 0)
                                this.email = user_from_db.email;
                            if (this.tel1.Length == 0 && user_from_db.tel1.Length > 0)
                                this.tel1 = user_from_db.tel1;
                            if (this.tel2.Length == 0 && user_from_db.tel2.Length > 0)
                                this.tel2 = user_from_db.tel2;
                            if (this.nation.Length == 0 && user_from_db.nation.Length > 0)
                                this.nation = user_from_db.nation;

                            if (this.CF.Length == 0 && user_from_db.CF.Length > 0)
                                this.CF = user_from_db.CF;
                            if (this.code.Length == 0 && user_from_db.code.Length > 0)
                                this.code = user_from_db.code;
                            if (this.company_code.Length == 0 && user_from_db.company_code.Length > 0)
                                this.company_code = user_from_db.company_code;
                            if (this.tax_code.Length == 0 && user_from_db.tax_code.Length > 0)
                                this.tax_code = user_from_db.tax_code;
                            if (this.bank_code.Length == 0 && user_from_db.bank_code.Length > 0)
                                this.bank_code = user_from_db.bank_code;

                            // These fields are always taken from the stored row on a partial save,
                            // whatever the local values are.
                            this.enabled = user_from_db.enabled;
                            this.bDay = user_from_db.bDay;
                            this.dAssunzione = user_from_db.dAssunzione;

                            this.Rules.use_dept_plan = user_from_db.Rules.use_dept_plan;
                            this.idDept = user_from_db.idDept;

                        }
                    }
                }
                else
                {
                    // Only an edit with a known database id is checked for a number clash with
                    // another row.
                    if (CheckUserExists(this, cn))
                    {
                        result = UserSaveResult.creation_failed_alredy_exist;
                        return false;
                    }
                }

                bool isSaved = false;
                List<object> objs = null;
                // insert utente
                if (this.idUser_db == 0)
                {
                    // The insert always includes Pict, and the value is sent even when it is null.
                    query = "INSERT INTO ts_users (idUser, Username, Card, Pwd, isAdmin, tzGroup, " + "";
                    query += "idDept, bDay, dAssunzione, Name_Last, Name_First, Sex, cf, code, company_code, tax_code, bank_code, " + "specialty, ";
                    query += "Nation, Tel1, Tel2, Email, enabled, Pict";

                    query += ")";
                    query += " VALUES (@idUser, @Username, @card, @pwd, @isAdmin, @tzGroup, " +
                        "@idDept, @dNascita, @dAssunzione, @cognome, @nome, @sex, @cf, @code, @company_code, @tax_code, @bank_code, " +
                        "@specialty, @nation, @tel1, @tel2, @email, @enabled, @picture)";

                    // The values follow the placeholder order of the query. Keep both lists
                    // aligned when adding a column.
                    objs = new List<object> { this.idUser, this.Username, this.Card, this.Pwd, this.isAdmin, tzGroup,
                                this.idDept, this.bDay, this.dAssunzione, this.Cognome, this.Nome, this.sex,
                                this.CF, this.code, this.company_code, this.tax_code, this.bank_code, this.specialty, this.nation,
                                this.tel1, this.tel2, this.email, this.enabled, this.Pict };

                    // A positive returned id becomes idUser_db. If none is returned, isSaved is
                    // false and the code reports generic_error.
                    int new_user_id = mysql.Execute_ReturnInsert(query, cn, objs);


                    if (new_user_id > 0)
                        this.idUser_db = new_user_id;

                    isSaved = this.idUser_db > 0;
                    if (isSaved)
                        result = UserSaveResult.success_created;
                }
                else // update utente
                {
                    query = "UPDATE ts_users SET";
                    query += " idUser = @idUser";
                    query += ", Username = @Username";
                    query += ", Card = @card";
                    query += ", Pwd = @pwd";
                    query += ", isAdmin = @isAdmin";
                    query += ", tzGroup = @tzGroup";
                    query += ", Name_Last = @cognome";
                    query += ", Name_First = @nome";
                    query += ", enabled = @enabled";
                    query += ", bDay = @dNascita";
                    query += ", dAssunzione = @dAssunzione";
                    query += ", idDept = @idDept";
                    query += ", Sex = @sex";
                    query += ", cf = @cf";
                    query += ", code = @code";
                    query += ", company_code = @company_code";
                    query += ", tax_code = @tax_code";
                    query += ", bank_code = @bank_code";
                    query += ", specialty = @specialty";
                    query += ", Nation = @nation";
                    query += ", Tel1 = @tel1";
                    query += ", Tel2 = @tel2";
                    query += ", Email = @email";
                    
                    // A null picture leaves the stored Pict column unchanged instead of clearing
                    // it.
                    if (Pict != null)
                        query += ", Pict = @picture";
                    query += " WHERE id = @idUser_db";

                    objs = new List<object> { this.idUser, this.Username, this.Card, this.Pwd, this.isAdmin, this.tzGroup,
                                this.Cognome, this.Nome, this.enabled,
                                this.bDay, this.dAssunzione, this.idDept, this.sex,
                                this.CF, this.code, this.company_code, this.tax_code, this.bank_code, this.specialty, this.nation,
                                this.tel1, this.tel2, this.email };

                    // Pict goes in after the email value and before the id, matching the
                    // placeholder order. The id is always the last value.
                    if (Pict != null)
                        objs.Add(Pict);

                    objs.Add(this.idUser_db);
                    isSaved = mysql.Execute(query, cn, objs);
                    if (isSaved)
                    {
                        // Rules are only saved after a successful update. On insert, the rules
                        // object has no database user index, so its Save would write nothing.
                        result = UserSaveResult.success_edited;
                        // salvo anche le impostazioni nella tabella
                        if (this.IsInitialized)
                            Rules.Save(cn);
                    }
                }
                // A failed insert or update is logged and reported as generic_error. Exceptions
                // reach the catch below and are never rethrown.
                if (!isSaved)
                {
                    Console.WriteLine($"TS_User->Save[user number={this.idUser}]: Salvataggio FALLITO");
                    result = UserSaveResult.generic_error;
                    return false;
                }
                return isSaved;
            }
            catch (Exception ex)
            {
                result = UserSaveResult.generic_error;
                Console.WriteLine($"EX TS_User->Save[user_number={this.idUser}]: {ex.Message}");
                return false;
            }
        }

        /// <summary>
        /// max_length 0 means no limit. A trimmed card longer than the limit yields "" rather than
        /// a shortened value. Example: "12345" with limit 4 gives "".
        /// </summary>
        public string GetCard(int max_length = 0)
        {
            if (max_length == 0 || Card.Trim().Length <= max_length)
                return Card.Trim();
            return "";
        }

        public void GetPict(MySqlConnection cn)
        {
            // Does nothing until a database id is known. After that it always replaces Pict, with
            // null when the column is empty.
            if (this.idUser_db > 0)
            {
                byte[] pic = mysql.Scalar<byte[]>(cn, "SELECT Pict FROM ts_Users WHERE id = @id", this.idUser_db);
                if (pic != null)
                    this.Pict = pic;
                else
                    this.Pict = null;
            }
        }

#pragma warning disable CRR0005
        public CTS_User Clone()
#pragma warning restore CRR0005
        {
            // MemberwiseClone makes a shallow copy, so the clone shares the Rules object, the Pict
            // array and the loaded Bio list with the original.
            return (CTS_User)this.MemberwiseClone();
        }
    }
}
