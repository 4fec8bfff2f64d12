/*
 * Static helpers for a WinForms program: random strings, MD5 hashing, password-based AES,
 * reversible digit encodings, HTTP and UDP sending, JSON wrappers, image resizing and JPEG
 * compression, date differences and file I/O, plus ComboBox extension methods. Many methods catch
 * their own exceptions, write a tagged message to the console and return "", null, false or
 * default(T) instead of throwing, so callers must check the returned value. The ComboBox helpers
 * share one convention: the DataSource is a BindingList of ComboElement<T> bound on "Value",
 * created on first use and rejected when a different T is added. ResizeImage draws onto a new
 * bitmap and passes it to CompressImage, which uses GetEncoder and replaces the caller's
 * reference.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Data.SQLite;
using MySql.Data.MySqlClient;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using System.Data.Common;
using System.Threading.Tasks;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System.Net.NetworkInformation;
using System.Net;
using System.Net.Mail;
using System.Security.Cryptography;
using System.Windows;
using System.Drawing;
using System.Drawing.Imaging;
using System.Drawing.Drawing2D;
using System.Text.RegularExpressions;
using System.Net.Sockets;
using System.Threading;

namespace ToolKit
{
    public static class common
    {
        #region Variables and Classes

        /// <summary>
        /// Environment.NewLine is "\r\n" on Windows.
        /// </summary>
        public static string NL = Environment.NewLine;

        /// <summary>
        /// A single Random shared by every RandomString call, so calls in quick succession continue
        /// one sequence instead of building new instances that could start from the same time-based
        /// seed.
        /// </summary>
        private static Random r = new Random();

        /// <summary>
        /// TypeNameHandling.All writes a "$type" property for objects and honours it when reading,
        /// so derived types survive a round trip; null members are left out on write and unknown
        /// JSON members are skipped on read. It applies only when a caller passes it to ToJson or
        /// FromJson.
        /// </summary>
        public static JsonSerializerSettings generic_json_settings = new JsonSerializerSettings
        {
            TypeNameHandling = TypeNameHandling.All,
            ObjectCreationHandling = ObjectCreationHandling.Auto,
            NullValueHandling = NullValueHandling.Ignore,
            MissingMemberHandling = MissingMemberHandling.Ignore
        };

        /// <summary>
        /// Because CanConvert accepts every type, adding this converter to a serializer's converter
        /// list would send every value through it; attached to a single member, it makes that
        /// member deserialize as T.
        /// </summary>
        public class ConcreteConverter<T> : JsonConverter
        {
            public override bool CanConvert(Type objectType)
            {
                return true;
            }

            public override object ReadJson(JsonReader reader, Type objectType, object existingValue, JsonSerializer serializer)
            {
                // The declared objectType is ignored: the token is always read as T, so a member
                // typed as an interface or base class receives a T instance.
                return serializer.Deserialize<T>(reader);
            }

            public override void WriteJson(JsonWriter writer, object value, JsonSerializer serializer)
            {
                // Writing adds nothing: the value is serialized as its own runtime type.
                serializer.Serialize(writer, value);
            }
        }
        #endregion

        /// <summary>
        /// Genera una stringa con lettere e numeri random
        /// </summary>
        /// <param name="length">lunghezza della stringa</param>
        /// <param name="useMD5">esegue SimpleMD5 sul risultato</param>
        /// <returns></returns>
        public static string RandomString(int length = 16, bool useMD5 = false)
        {
            // 62 allowed characters; r.Next(0, 62) returns 0 to 61 because the upper bound is
            // exclusive, so every character can be picked.
            string allowedChars = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789";
            StringBuilder str = new StringBuilder();

            // A zero or negative length returns "" before any hashing, even when useMD5 is true.
            if (length < 1) { return ""; }

            for (int i = 0; i < length; i++)
            {
                int charAdd = r.Next(0, allowedChars.Length);
                str.Append(allowedChars.Substring(charAdd, 1));
            }
            // With useMD5 the result is always the 32-character hex digest, whatever the length:
            // RandomString(8, true) still returns 32 characters.
            if (useMD5) { return SimpleMD5(str.ToString()); }

            return str.ToString();
        }

        /// <summary>
        /// Counts exact ordinal matches: CountCharacter("banana", 'a') returns 3. A null value
        /// throws NullReferenceException from the foreach.
        /// </summary>
        public static int CountCharacter(string value, char ch)
        {
            int count = 0;
            foreach (var l in value)
            {
                if (l == ch)
                {
                    count++;
                }
            }
            return count;
        }

        /// <summary>
        /// Returns the base64 cipher text, or "" after logging when anything throws. Input and Pass
        /// go through Encoding.ASCII, so characters outside ASCII become '?' before encryption.
        /// AES_Decrypt must derive the key and mode the same way; changing either here makes
        /// existing cipher texts unreadable.
        /// </summary>
        public static string AES_Encrypt(string Input, string Pass)
        {
            RijndaelManaged RijndaelCipher = new RijndaelManaged();
            MD5CryptoServiceProvider MD5 = new MD5CryptoServiceProvider();
            byte[] PassByte = new byte[32];

            try
            {
                byte[] InputByteArray;
                // MD5 yields 16 bytes, which are copied into the 32-byte key buffer below.
                byte[] HashPassword = MD5.ComputeHash(System.Text.Encoding.ASCII.GetBytes(Pass));

                Array.Copy(HashPassword, 0, PassByte, 0, 16);
                Array.Copy(HashPassword, 0, PassByte, 15, 16);

                RijndaelCipher.Key = PassByte;
                RijndaelCipher.Mode = CipherMode.ECB;

                ICryptoTransform Transform = RijndaelCipher.CreateEncryptor();

                InputByteArray = System.Text.Encoding.ASCII.GetBytes(Input);

                // The default PKCS7 padding rounds the data up to whole 16-byte blocks: "hello" (5
                // bytes) becomes 16 bytes, which is 24 base64 characters.
                return Convert.ToBase64String(Transform.TransformFinalBlock(InputByteArray, 0, InputByteArray.Length));
            }
            catch (Exception ee) { Console.WriteLine("[Ex]AES_Encrypt: " + ee.Message); return ""; }
        }

        /// <summary>
        /// Reverses AES_Encrypt with the same key derivation and mode; malformed base64 or a failed
        /// decryption is logged and returns "".
        /// </summary>
        public static string AES_Decrypt(string Input, string Pass)
        {
            RijndaelManaged RijndaelCipher = new RijndaelManaged();
            MD5CryptoServiceProvider MD5 = new MD5CryptoServiceProvider();
            byte[] PassByte = new byte[32];

            try
            {
                byte[] InputByteArray;
                byte[] HashPassword = MD5.ComputeHash(System.Text.Encoding.ASCII.GetBytes(Pass));

                Array.Copy(HashPassword, 0, PassByte, 0, 16);
                Array.Copy(HashPassword, 0, PassByte, 15, 16);

                RijndaelCipher.Key = PassByte;
                RijndaelCipher.Mode = CipherMode.ECB;

                ICryptoTransform Transform = RijndaelCipher.CreateDecryptor();

                InputByteArray = Convert.FromBase64String(Input);
                // Decoded as ASCII, matching the encoding used by AES_Encrypt.
                return System.Text.Encoding.ASCII.GetString(Transform.TransformFinalBlock(InputByteArray, 0, InputByteArray.Length));
            }
            catch (Exception ee) { Console.WriteLine("[Ex]AES_Decrypt: " + ee.Message); return ""; }
        }

        /// <summary>
        /// Hashes the UTF-8 bytes of input and writes each of the 16 hash bytes as two lowercase
        /// hex digits, giving 32 characters. A null input throws from GetBytes.
        /// </summary>
        public static string SimpleMD5(string input)
        {
            MD5CryptoServiceProvider md5 = new MD5CryptoServiceProvider();
            byte[] byteInput = Encoding.UTF8.GetBytes(input);

            byteInput = md5.ComputeHash(byteInput);

            StringBuilder sb = new StringBuilder();
            foreach (var b in byteInput)
            {
                sb.Append(b.ToString("x2").ToLower());
            }

            return sb.ToString();
        }

        /// <summary>
        /// Check if an email address is valid or contains a valid pattern
        /// </summary>
        /// <param name="emailAddress"></param>
        /// <param name="CheckWithPattern"></param>
        /// <returns></returns>
        public static bool EmailAddressCheck(string emailAddress, bool CheckWithPattern = false)
        {
            // Null or empty is rejected before either check runs.
            if (String.IsNullOrEmpty(emailAddress)) { return false; }

            if (CheckWithPattern)
            {
                String sFilter = "^([0-9a-zA-Z]([-\\.\\w]*[0-9a-zA-Z])*@([0-9a-zA-Z][-\\w]*[0-9a-zA-Z]\\.)+[a-zA-Z]{2,9})$";
                return Regex.Match(emailAddress, sFilter).Success;
            }
            else
            {
                try
                {
                    // Only parsing is tested; MailAddress also accepts forms the pattern rejects,
                    // such as a display name followed by an address in angle brackets.
                    MailAddress m = new MailAddress(emailAddress);
                    return true;
                }
                catch
                {
                    return false;
                }
            }
        }

        /// <summary>
        /// Incementa il valore di un oggetto NumericUpDown
        /// </summary>
        /// <param name="nud"></param>
        public static void increment_nud(NumericUpDown nud)
        {
            // Adds exactly 1, not the control's Increment, and only below Maximum, so the setter
            // never receives a value above Maximum and never throws for that reason.
            if (nud.Value < nud.Maximum) { nud.Value++; }
        }

        /// <summary>
        /// Adatta le colonne di un ListView alla larghezza del contenuto
        /// </summary>
        /// <param name="lista"></param>
        public static void ResizeColumns(ref ListView lista)
        {
            #region Resize della colonna alla larghezza del contenuto
            // Each column ends at the wider of its header and its content: it is sized to the
            // header, then to the content, and set back to the header when that was wider. Header
            // 80 and content 50 ends at 80; header 40 and content 120 stays at 120.
            if (lista.Columns.Count == 0) { return; }
            for (int i = 0; i < lista.Columns.Count; i++)
            {
                lista.Columns[i].AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize);
                int larghezza1 = lista.Columns[i].Width;
                lista.Columns[i].AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent);
                int larghezza2 = lista.Columns[i].Width;

                if (larghezza1 > larghezza2) { lista.Columns[i].AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize); }
            }
            #endregion
        }

        /// <summary>
        /// Cancella file precedentemente creati dall'analisi
        /// </summary>
        /// <param name="extension">Estensione dei file</param>
        /// <param name="startString">Inizio del nome-file da controllare</param>
        /// <param name="full_path">Percorso completo</param>
        public static void clearFile(string extension, string startString, string full_path)
        {
            // A missing directory is not an error; nothing is deleted.
            if (!Directory.Exists(full_path)) { return; }

            DirectoryInfo dir = new DirectoryInfo(full_path);
            foreach (var f in dir.GetFiles())
            {
                // The extension is compared with a leading dot and case-sensitively, so "txt"
                // matches ".txt" but not ".TXT"; the name prefix is also case-sensitive, and an
                // empty startString matches every file with that extension.
                if (f.Extension == ("." + extension) && f.Name.StartsWith(startString, StringComparison.Ordinal))
                {
                    // A file that cannot be deleted is skipped and the loop goes on with the rest.
                    try { f.Delete(); }
                    catch { }
                }
            }
        }

        /// <summary>
        /// Verifica se la stringa passata è convertibile in numero o meno
        /// </summary>
        /// <param name="Str"></param>
        /// <returns></returns>
        public static bool IsNum(string Str)
        {
            double Res;

            // Parses with the current culture, so whether "1,5" or "1,000" counts as a number
            // depends on regional settings; null returns false.
            return double.TryParse(Str, out Res);
        }

        /// <summary>
        /// Esegue una sleep di x millisecondi
        /// </summary>
        /// <param name="milliseconds"></param>
        public static void Sleep(int milliseconds)
        {
            // Blocks the calling thread for the whole delay; called on the UI thread, the form
            // stops responding until it ends.
            Task.Delay(milliseconds).Wait();
        }

        /// <summary>
        /// verify if an uri string is a valid uri
        /// </summary>
        /// <param name="uri"></param>
        /// <returns></returns>
        public static bool IsValidUri(string uri)
        {
            Uri resultURI;
            // RelativeOrAbsolute accepts most plain strings as relative URIs ("abc" returns true),
            // so true does not mean an absolute web address; null returns false.
            return Uri.TryCreate(uri, UriKind.RelativeOrAbsolute, out resultURI);
        }

        /// <summary>
        /// Pulisce una stringa per uso di esportazione
        /// </summary>
        /// <param name="Str"></param>
        /// <param name="ForXls"></param>
        /// <returns></returns>
        public static string CleanString(string Str, bool ForXls = false, bool RemoveNewLine = true)
        {
            // Steps run in order: trim, remove NUL characters, wrap numbers, replace line breaks,
            // then replace semicolons. A null Str throws inside the try and is returned unchanged
            // as null.
            try
            {
                Str = Str.Trim();
                Str = Str.Replace("\0", string.Empty);

                // With ForXls, " 00123 " is first trimmed to "00123", passes IsNum and becomes
                // =""00123"".
                if (ForXls && IsNum(Str)) { Str = "=\"\"" + Str + "\"\""; }

                if (RemoveNewLine)
                {
                    // Each CR and each LF becomes its own space, so "a\r\nb" becomes "a  b" with
                    // two spaces.
                    if (Str.IndexOf('\r') >= 0) { Str = Str.Replace('\r', ' '); }
                    if (Str.IndexOf('\n') >= 0) { Str = Str.Replace('\n', ' '); }
                }

                //sostituisco ; con la ,
                if (ForXls && Str.IndexOf(";") >= 0) { Str = Str.Replace(";", ","); }
            }
            catch { }

            return Str;
        }

        /// <summary>
        /// Encoding writes each character code as three zero-padded decimal digits: "Hi" becomes
        /// "072105", and decoding "072105" gives back "Hi". Decoding returns "" when the length is
        /// not a multiple of 3, and a non-digit group throws from int.Parse, which is not caught
        /// here.
        /// </summary>
        public static string cryptStr(string text, bool decrypt = false)
        {
            string s = "";
            if (!decrypt)
            {
                while (text.Length > 0)
                {
                    string c;
                    int a = text[0];
                    c = a.ToString().PadLeft(3, '0');
                    s += c;
                    text = text.Substring(1);
                }
            }
            else
            {
                if ((text.Length % 3) == 0)
                {
                    while (text.Length > 0)
                    {
                        string c = ((char)int.Parse(text.Substring(0, 3))).ToString();
                        s += c;
                        text = text.Substring(3);
                    }
                }
            }
            return s;
        }

        /// <summary>
        /// Each digit becomes 9 minus itself, so "0719" gives "9280" and running it again restores
        /// "0719"; length and leading zeros are kept. Input failing the numeric check, or any
        /// exception, gives "".
        /// </summary>
        public static string cryptNum(string chiave)
        {
            //da 0 a 9, 1 a 8, 2 a 7, 3 a 6, 4 a 5, 5 a 4, 6 a 3, 7 a 2, 8 a 1, 9 a 0
            string kret = "";
            try
            {
                if (!chiave.IsNumeric()) { return ""; }
                while (chiave.Length > 0)
                {
                    kret += (9 - (chiave.Substring(0, 1).ToInt())).ToString();
                    chiave = chiave.Substring(1);
                }
            }
            catch (Exception ee)
            {
                Console.WriteLine("Eccezione per cryptNum(" + chiave + "): " + ee.Message);
                kret = "";
            }
            return kret;
        }

        public static int CentimetersToPoints(double cm)
        {
            // Scales by 28.34 and truncates toward zero: 2.5 cm gives 70.85, returned as 70.
            return (Int32)((double)28.34 * cm);
        }
        #region Conversion functions
        /// <summary>
        /// BitConverter uses the machine's byte order (little-endian on x86 and x64); the arrays
        /// hold 4, 2, 8 and 4 bytes for the int, Int16, Int64 and int overloads, and an int
        /// argument resolves to the int overload.
        /// </summary>
        public static Byte[] ConvertInt32ToByteArray(int I32)
        {
            return BitConverter.GetBytes(I32);
        }
        public static Byte[] ConvertIntToByteArray(Int16 I16)
        {
            return BitConverter.GetBytes(I16);
        }
        public static Byte[] ConvertIntToByteArray(Int64 I64)
        {
            return BitConverter.GetBytes(I64);
        }
        public static Byte[] ConvertIntToByteArray(int I)
        {
            return BitConverter.GetBytes(I);
        }

        public static double ConvertByteArrayToInt32(byte[] b)
        {
            // Reads the first four bytes as an Int32 and widens it to double; an array shorter
            // than four bytes throws ArgumentException.
            return BitConverter.ToInt32(b, 0);
        }
        #endregion

        #region Http Methods
        /// <summary>
        /// Sends a GET to addr and parameters joined as-is, so parameters must bring their own "?"
        /// and encoding, for example a base ending in "/api" with "?id=5". Unlike most helpers
        /// here, a failure returns null rather than "".
        /// </summary>
        public static string SendWeb(string addr, string parameters)
        {
            string kret = "";
            try
            {
                WebClient client = new WebClient();

                StreamReader sr = new StreamReader(client.OpenRead(addr + parameters));
                kret = sr.ReadToEnd();
                sr.Close();
            }
            catch (Exception e)
            {
                Console.WriteLine("Ex[SendWeb]: " + e.Message);
                kret = null;
            }
            return kret;
        }

        /// <summary>
        /// Serializes srcObject with Json.NET defaults (not generic_json_settings), POSTs it as a
        /// UTF-8 JSON body and returns the trimmed response text. URL may be any object whose
        /// ToString gives the address; on any failure the error is logged and "" is returned.
        /// </summary>
        public static string SendJson(object srcObject, object URL, System.Net.WebProxy Proxy = null)
        {
            String responseStr = "";
            string returnValue = "";
            try
            {
                //invio oggetto JSon
                responseStr += JsonConvert.SerializeObject(srcObject);

                var request = (HttpWebRequest)WebRequest.Create(new Uri(URL.ToString()));

                request.Accept = "application/json";
                request.ContentType = "application/json";
                request.Method = "POST";
                request.SetProxy(Proxy);

                String test = responseStr;
                var data = Encoding.UTF8.GetBytes(test);
                // The body has to be written and the request stream closed before GetResponse,
                // which then sends the request and waits for the reply.
                var respStream = request.GetRequestStream();
                respStream.Write(data, 0, data.Length);
                respStream.Close();
                using (var response = request.GetResponse())
                using (StreamReader sr = new StreamReader(response.GetResponseStream()))
                    returnValue = sr.ReadToEnd();

            }
            catch (Exception e)
            {
                Console.WriteLine(string.Format("EX InviaJson [line {0}, URL {1}] {2}", e.StackTrace, URL, e.Message));
            }

            if (returnValue != null) { returnValue = returnValue.Trim().Trim('\n', '\t'); }

            return returnValue;
        }
        #endregion
        /// <summary>
        /// Sends a udp message
        /// </summary>
        /// <param name="srcPort"></param>
        /// <param name="dstIp"></param>
        /// <param name="dstPort"></param>
        /// <param name="data"></param>
        public static void SendUdp(int srcPort, string dstIp, int dstPort, byte[] data)
        {
            // Binds the local port srcPort for one datagram and releases it when the block ends; a
            // port already in use throws SocketException to the caller, and 0 lets the system pick
            // a port.
            using (UdpClient c = new UdpClient(srcPort))
            {
                c.Send(data, data.Length, dstIp, dstPort);
            }
        }

        /// <summary>
        /// Determines whether [is database null or nothing] [the specified obj].
        /// </summary>
        /// <param name="Obj">The obj.</param>
        /// <returns>
        ///   <c>true</c> if [is database null or nothing] [the specified obj]; otherwise, <c>false</c>.
        /// </returns>
        public static bool IsDBNullOrNothing(Object Obj)
        {
            // Covers both a plain null reference and the DBNull.Value that data readers and
            // DataRows return for SQL NULL.
            return Obj == DBNull.Value || Obj == null;
        }

        /// <summary>
        /// True when the database on mysql.ConnectionString answers, so a job that works on it can
        /// start; otherwise the reason goes to the console and the job is not started.
        /// </summary>
        public static bool CheckReadyToRun
        {
            get
            {
                try
                {
                    // Only whether mysql.NewCN completes without throwing is tested; the object it
                    // returns is disposed at once.
                    using (mysql.NewCN())
                        return true;
                }
                catch (Exception ex)
                {
                    Console.WriteLine("CheckReadyToRun: " + ex.Message);
                    return false;
                }
            }
        }

        public static int GetControlThreadId(Control control, bool verbose = false)
        {
            int threadId = -1;

            // Invoke runs the lambda on the thread that owns the control's handle and waits for
            // it, so threadId is set before the next line; a control without a created handle
            // throws InvalidOperationException.
            control.Invoke(new Action(() =>
            {
                threadId = Thread.CurrentThread.ManagedThreadId;
            }));

            if (verbose) { Console.WriteLine("[" + control.Name + "] running on thread [" + threadId + "]"); }

            return threadId;
        }

        #region Controlli Combo, ComboElement ed ListBox
        /// <summary>
        /// Verifica che la DataSource della ComboBox sia una lista di ComboElement di tipo generico (T), creandola se assente
        /// </summary>
        /// <param name="Cb"></param>
        private static void ValidateDataSoruce<T>(ref ComboBox Cb)
        {
            // Creates an empty BindingList bound on "Value" and "Text" when there is no
            // DataSource, and throws when the existing one holds another element type: after
            // adding ComboElement<int> items, adding a string value throws until Clear is called.
            if (Cb.DataSource == null)
            {
                Cb.DataSource = new BindingList<ComboElement<T>>();
                Cb.ValueMember = "Value";
                Cb.DisplayMember = "Text";
            }

            if (!(Cb.DataSource is BindingList<ComboElement<T>> Cbd))
            {
                throw new Exception("Clear items or make sure your using the same type as the inserted list: " + Cb.DataSource.GetType().ToString());
            }
        }

        /// <summary>
        /// Azzera gli elementi della combobox
        /// </summary>
        /// <param name="cBox"></param>
        public static void Clear(this ComboBox cBox)
        {
            // DataSource must be cleared first, because ComboBox.Items cannot be modified while a
            // DataSource is set.
            cBox.DataSource = null;
            cBox.Items.Clear();
        }

        /// <summary>
        /// Aggiunge un elemento alla ComboBox di tipo generico (T)
        /// </summary>
        /// <param name="Cb"></param>
        /// <param name="ItemText"></param>
        /// <param name="ItemValue"></param>
        public static void AddComboElement<T>(this ComboBox Cb, string ItemText, T ItemValue)
        {
            ValidateDataSoruce<T>(ref Cb);

            var Cbd = (BindingList<ComboElement<T>>)Cb.DataSource;

            // IsNew is true whenever the list holds nothing yet, including a list
            // ValidateDataSoruce has just created.
            bool IsNew = Cbd.Count == 0;

            if (IsNew) { Cb.DataSource = null; }

            // The text is trimmed, so " Apple " is stored and shown as "Apple"; a null ItemText
            // throws here.
            var Item = new ComboElement<T>(ItemText.Trim(), ItemValue);

            //se la lista è vuota azzero l'oggetto DataSource
            if (Cbd.Count == 0) { Cb.DataSource = null; }

            // Cbd still refers to the same list after DataSource was set to null, so the item
            // lands in the list that is bound again below.
            Cbd.Add(Item);

            //se non avevo definito lo datasource lo assegno solo alla fine perchè altrimenti AddItem genererebbe una eccezione
            if (IsNew)
            {
                Cb.DataSource = Cbd;
                Cb.ValueMember = "Value";
                Cb.DisplayMember = "text";
            }
        }

        /// <summary>
        /// Aggiunge un elemento alla ComboBox di tipo generico (T)
        /// </summary>
        /// <param name="Cb"></param>
        /// <param name="Item"></param>
        public static void AddComboElement<T>(this ComboBox Cb, ComboElement<T> Item)
        {
            // Adding to the bound BindingList raises ListChanged, which updates the ComboBox
            // without rebinding; items are not trimmed in this overload.
            ValidateDataSoruce<T>(ref Cb);

            ((BindingList<ComboElement<T>>)Cb.DataSource).Add(Item);
        }

        /// <summary>
        /// Aggiunge una List<<see cref="ComboElement{T}"/>> alla ComboBox
        /// </summary>
        /// <typeparam name="T"></typeparam>
        /// <param name="Cb"></param>
        /// <param name="List"></param>
        public static void AddComboElement<T>(this ComboBox Cb, IEnumerable<ComboElement<T>> List)
        {
            // Repeats the type check of ValidateDataSoruce, then adds items one at a time, each
            // raising its own change notification; a null List throws from the foreach.
            if (Cb.DataSource == null)
            {
                Cb.DataSource = new BindingList<ComboElement<T>>();
                Cb.ValueMember = "Value";
                Cb.DisplayMember = "Text";
            }
            if (!(Cb.DataSource is BindingList<ComboElement<T>> Cbd))
            {
                throw new Exception("Clear items or make sure your using the same type as the inserted list: " + Cb.DataSource.GetType().ToString());
            }

            var Cbdata = (BindingList<ComboElement<T>>)Cb.DataSource;

            foreach (var item in List)
            {
                Cbdata.Add(item);
            }
        }

        /// <summary>
        /// Seleziona l'elemento con valore selezionato all'interno della ComboBox
        /// </summary>
        /// <param name="cBox"></param>
        /// <param name="itemValue"></param>
        public static void SelectComboElement<T>(this ComboBox cBox, T itemValue)
        {
            // Linear search that selects the first item whose Value Equals itemValue; when nothing
            // matches, the selection is left as it was. An item of another type, or a null Value,
            // throws, is logged, and clears the selection to -1.
            try
            {
                if (cBox.Items.Count > 0)
                {
                    for (int x = 0; x < cBox.Items.Count; x++)
                    {
                        if (((ComboElement<T>)cBox.Items[x]).Value.Equals(itemValue))
                        {
                            cBox.SelectedIndex = x;
                            break;
                        }
                    }
                }
            }
            catch (Exception ee)
            {
                Console.WriteLine("Ex[SelectComboValue]:" + ee.Message);
                cBox.SelectedIndex = -1;
            }
        }
        #endregion
        #region JSON Methods

        /// <summary>
        /// A null settings uses Json.NET defaults; a serialization failure is logged and returns
        /// "".
        /// </summary>
        public static string ToJson<T>(T value, JsonSerializerSettings settings = null)
        {
            string resp = "";

            try
            {
                resp = JsonConvert.SerializeObject(value, settings);
            }
            catch (Exception e)
            {
                Console.WriteLine("[Ex]ToJson: " + e.Message);
            }

            return resp;
        }

        /// <summary>
        /// Reports failure through the return value, leaving result null, so a valid serialization
        /// can be told apart from a failure.
        /// </summary>
        public static bool ToJson<T>(T value, out string result, JsonSerializerSettings settings)
        {
            try
            {
                result = JsonConvert.SerializeObject(value, settings);
                return true;
            }
            catch (Exception e)
            {
                Console.WriteLine("[Ex]ToJson: " + e.Message);
                result = null;
                return false;
            }
        }

        /// <summary>
        /// from JSon value to object<T>
        /// </summary>
        /// <param name="json_value"></param>
        /// <returns></returns>
        public static T FromJson<T>(string json_value)
        {
            // Any failure returns default(T): null for reference types, 0 for int, so a
            // legitimately deserialized 0 or null looks the same as a failure. Malformed JSON text
            // is logged with its own tag; other errors such as a type mismatch use the general
            // one.
            T value;
            try { value = JsonConvert.DeserializeObject<T>(json_value); }
            catch (JsonReaderException jex)
            {
                Console.WriteLine("[Ex]FromJson parsing error: " + jex.Message);
                value = default(T);
            }
            catch (Exception e)
            {
                Console.WriteLine("[Ex]FromJson: " + e.Message);
                value = default(T);
            }
            return value;
        }

        /// <summary>
        /// from JSon value to object<T>
        /// </summary>
        /// <param name="json_value"></param>
        /// <returns></returns>
        public static T FromJson<T>(string json_value, JsonSerializerSettings settings)
        {
            T value;
            // With generic_json_settings, the "$type" names in the JSON decide which concrete
            // types are created.
            try { value = JsonConvert.DeserializeObject<T>(json_value, settings); }
            catch (JsonReaderException jex)
            {
                Console.WriteLine("[Ex]FromJson parsing error: " + jex.Message);
                value = default(T);
            }
            catch (Exception e)
            {
                Console.WriteLine("[Ex]FromJson: " + e.Message);
                value = default(T);
            }
            return value;
        }

        #endregion

        #region Image manipulations

        /// <summary>
        /// The result is always a new image and the source image is not disposed. With
        /// preserveAspectRatio the smaller of the two scale factors wins: 800x600 into 400x400
        /// gives factors 0.5 and 0.667, so the result is 400x300; otherwise the exact size is used.
        /// </summary>
        public static Image ResizeImage(Image image, Size size, bool preserveAspectRatio = true, bool compressImg = true, long compressQuality = 60, bool useWhiteBackground = true)
        {
            int newWidth;
            int newHeight;
            if (preserveAspectRatio)
            {
                int originalWidth = image.Width;
                int originalHeight = image.Height;
                float percentWidth = (float)size.Width / (float)originalWidth;
                float percentHeight = (float)size.Height / (float)originalHeight;
                float percent = percentHeight < percentWidth ? percentHeight : percentWidth;
                newWidth = (int)(originalWidth * percent);
                // Sizes are truncated, so a factor that rounds a side to 0 makes new Bitmap throw
                // ArgumentException.
                newHeight = (int)(originalHeight * percent);
            }
            else
            {
                newWidth = size.Width;
                newHeight = size.Height;
            }

            Image newImage = new Bitmap(newWidth, newHeight);
            using (Graphics graphicsHandle = Graphics.FromImage(newImage))
            {
                // The white fill shows only where the drawn image has transparent pixels, because
                // the drawing covers the whole bitmap.
                if (useWhiteBackground) { graphicsHandle.Clear(Color.White); /*make background white*/}

                graphicsHandle.InterpolationMode = InterpolationMode.HighQualityBicubic;
                graphicsHandle.DrawImage(image, 0, 0, newWidth, newHeight);
            }

            if (compressImg) { CompressImage(ref newImage, compressQuality); }
            else
            {
                //Refresh the img without compression
                MemoryStream ms = new MemoryStream();
                newImage.Save(ms, ImageFormat.Jpeg);
                newImage.Dispose();
                // A Bitmap built from a stream needs that stream kept open for the bitmap's
                // lifetime, so ms is left undisposed.
                newImage = new Bitmap(ms);
            }

            return newImage;
        }

        /// <summary>
        /// Disposes the image passed in and points the caller's variable at the re-encoded JPEG,
        /// which is also returned; the old object must not be used afterwards. compressQuality is
        /// the JPEG quality from 0 to 100.
        /// </summary>
        public static Image CompressImage(ref Image image, long compressQuality = 60)
        {
            MemoryStream ms = new MemoryStream();
            var codec = GetEncoder(ImageFormat.Jpeg);
            var encoder = System.Drawing.Imaging.Encoder.Quality;
            EncoderParameters encoderParams = new EncoderParameters(1);
            EncoderParameter jpgQuality = new EncoderParameter(encoder, compressQuality);
            encoderParams.Param[0] = jpgQuality;

            image.Save(ms, codec, encoderParams);
            image.Dispose();

            //Refresh the img
            image = new Bitmap(ms);

            return image;
        }

        /// <summary>
        /// Returns the first codec whose FormatID equals the format's Guid, or null when none
        /// matches.
        /// </summary>
        private static ImageCodecInfo GetEncoder(ImageFormat format)
        {
            //usefull to compress jpeg images
            ImageCodecInfo[] codecs = ImageCodecInfo.GetImageDecoders();
            foreach (ImageCodecInfo codec in codecs)
            {
                if (codec.FormatID == format.Guid)
                {
                    return codec;
                }
            }
            return null;
        }
        #endregion
        #region String opearions
        /// <summary>
        /// Year and Month compare calendar fields only: from the last day of one year to the first
        /// day of the next, both return 1. Day, Hour, Minute and Second truncate the elapsed span
        /// toward zero, so 36 hours gives Day 1 and minus 36 hours gives -1. A Date2 earlier than
        /// Date1 gives a negative result unless Absolute is set, and an interval outside these six
        /// cases returns 0.
        /// </summary>
        public static long DateDiff(DateInterval Interval, DateTime Date1, DateTime Date2, bool Absolute = false)
        {
            TimeSpan ts = Date2 - Date1;
            long kret = 0;
            switch (Interval)
            {
                case DateInterval.Year:
                    kret = (long)(Date2.Year - Date1.Year);
                    break;
                case DateInterval.Month:
                    kret = (long)((Date2.Year - Date1.Year) * 12) + (long)(Date2.Month - Date1.Month);
                    break;
                case DateInterval.Day:
                    kret = (long)(ts.TotalDays);
                    break;
                case DateInterval.Hour:
                    kret = (long)(ts.TotalHours);
                    break;
                case DateInterval.Minute:
                    kret = (long)(ts.TotalMinutes);
                    break;
                case DateInterval.Second:
                    kret = (long)(ts.TotalSeconds);
                    break;
            }

            //restituisco valore in valore assoluto (+/-)
            if (Absolute) { kret = Math.Abs(kret); }

            return kret;
        }

        /// <summary>
        /// Scrive in un file la stringa passata
        /// </summary>
        /// <param name="FileName"></param>
        /// <param name="Text"></param>
        /// <param name="Accoda"></param>
        /// <param name="aCapo"></param>
        public static void FileWrite(string FileName, string Text, bool Accoda = true, bool aCapo = true)
        {
            // Accoda true appends to the file and false overwrites it, creating the file either
            // way if it does not exist; aCapo adds a line break after Text.
            StreamWriter myFile = new StreamWriter(FileName, Accoda);
            myFile.Write(Text);

            if (aCapo) { myFile.WriteLine(); }
            myFile.Close();
        }

        /// <summary>
        /// Legge il contenuo di un file
        /// </summary>
        /// <param name="FileName"></param>
        public static string FileRead(string FileName)
        {
            // A missing file returns "", the same as an empty file.
            if (!FileExist(FileName)) { return ""; }

            StreamReader myFile = new StreamReader(FileName);
            string resp = myFile.ReadToEnd();
            myFile.Close();
            return resp;
        }

        /// <summary>
        /// Verifica se un file esiste o meno
        /// </summary>
        /// <param name="FileName"></param>
        /// <returns></returns>
        public static bool FileExist(string FileName)
        {
            // Any exception from FileInfo, such as a null or malformed path, is reported as false.
            try { return new FileInfo(FileName).Exists; } catch { return false; }
        }
        #endregion
    }
}
