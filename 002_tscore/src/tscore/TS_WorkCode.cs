/*
 * Holds one work code: RefreshFromDR loads a ts_workcodes row, the property setters edit it, and
 * Save writes it back as an insert or an update. Functions are serialized into the
 * WorkCode_Functions column as a JSON array. Every setter goes through Set and then
 * OnPropertyChanged, so any real change raises PropertyChanged and sets IsModified. Function edits
 * reach the same path through Function_PropertyChanged. Both RefreshFromDR and a successful Save
 * clear IsModified, and Clone builds an unmodified copy bound to another clocking.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Linq;
using MySql.Data.MySqlClient;
using Newtonsoft.Json.Linq;

namespace tscore
{
    /// <summary>
    /// A work code as ts_workcodes holds it: number (unique), title, description, whether it counts
    /// as service and writes messages, and the special functions attached to it. Every change of a
    /// property raises PropertyChanged and marks the code modified until it is saved or reloaded.
    /// NotDeletable codes (number 0, "no code") are kept: they can be neither edited nor deleted.
    /// </summary>
    public class TS_WorkCode : IWorkCode, INotifyPropertyChanged
    {
        public event PropertyChangedEventHandler PropertyChanged;

        private string _Number = "0";
        private string _Title = "";
        private string _Desc = "";
        private bool _ValidForService = true;
        private bool _WriteMessages = false;
        private bool _IsModified = false;
        private readonly List<IWorkCode_Function> _Functions = new List<IWorkCode_Function>();

        /// <summary>ts_workcodes.id; -1 while the code is not saved.</summary>
        public int dbId = -1;

        public bool NotDeletable { get; set; }

        /// <summary>The clocking the code is evaluated for (set on the copies Clone makes).</summary>
        public TS_Record Record { get; set; }

        /// <summary>Whether the clocking's user may use this code (set while calculating).</summary>
        public bool AuthorizedUse { get; set; } = true;

        public bool HasExecuted { get; set; }

        public bool ExistsInDB
        {
            // Both the initial -1 and 0 count as not stored, so Save inserts in either case.
            get { return dbId > 0; }
        }

        public string Number
        {
            get { return _Number; }
            // Blank input becomes "0". Other input is parsed as a decimal and rounded to an int,
            // so "007" becomes "7" and "12.0" becomes "12". Text that is not a number throws, and
            // the field stays unchanged.
            set { Set(ref _Number, string.IsNullOrWhiteSpace(value) ? "0" : Convert.ToInt32(Convert.ToDecimal(value)).ToString(), "Number"); }
        }

        public string Title
        {
            get { return _Title; }
            set { Set(ref _Title, value ?? "", "Title"); }
        }

        public string Desc
        {
            get { return _Desc; }
            set { Set(ref _Desc, value ?? "", "Desc"); }
        }

        public bool ValidForService
        {
            get { return _ValidForService; }
            set { Set(ref _ValidForService, value, "ValidForService"); }
        }

        public bool WriteMessages
        {
            get { return _WriteMessages; }
            set { Set(ref _WriteMessages, value, "WriteMessages"); }
        }

        public bool IsModified
        {
            get { return _IsModified; }
            // Assigning this raises no event, unlike the other setters.
            set { _IsModified = value; }
        }

        public List<IWorkCode_Function> Functions
        {
            get { return _Functions; }
        }

        /// <summary>The hooks at which this code's functions run.</summary>
        public List<WorkCodeHooks> Hooks
        {
            // Several functions on the same hook give that hook only once.
            get { return _Functions.Select(f => f.hook).Distinct().ToList(); }
        }

        public string OutputTitle
        {
            get { return Title; }
        }

        public string OutputFullTitle
        {
            get { return $"{Number} - {Title}"; }
        }

        public TS_WorkCode()
        {
        }

        public TS_WorkCode(DataRow Dr)
        {
            RefreshFromDR(Dr);
        }

        /// <summary>Takes every value from a ts_workcodes row and clears the modified flag.</summary>
        public void RefreshFromDR(DataRow Dr)
        {
            // These lines write the fields directly instead of using the setters, so loading
            // raises no per-property events and does not mark the code modified.
            dbId = Convert.ToInt32(Dr["id"]);
            _Number = Convert.ToInt32(Dr["WorkCode_Number"]).ToString();
            _Title = Dr["WorkCode_Title"].ToString();
            _Desc = Dr["WorkCode_Desc"].ToString();
            _ValidForService = Convert.ToBoolean(Dr["WorkCode_ValidForService"]);
            _WriteMessages = Convert.ToBoolean(Dr["WorkCode_WriteMessages"]);
            NotDeletable = Convert.ToBoolean(Dr["WorkCode_NotDeletable"]);

            _Functions.Clear();
            string stored = Dr["WorkCode_Functions"] == DBNull.Value ? "" : Dr["WorkCode_Functions"].ToString();
            // Only a JSON array is read. An empty, null or other stored value leaves the code with
            // no functions.
            if (stored.Trim().StartsWith("["))
            {
                foreach (JObject o in JArray.Parse(stored).OfType<JObject>())
                {
                    // An entry whose Guid is missing from the catalogue comes back null and is
                    // skipped, so the next Save drops it from the column.
                    TS_WorkCode_Function f = TS_WorkCode_Function.FromJson(o);
                    if (f != null)
                    {
                        Attach(f);
                    }
                }
            }
            // An empty property name tells listeners that every property changed. The flag is
            // cleared again afterwards because a handler could have edited a property through Set
            // and marked the code modified.
            _IsModified = false;
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(string.Empty));
            _IsModified = false;
        }

        /// <summary>Writes the code (insert when new, else update); false when the database refuses it (e.g. a number in use).</summary>
        public bool Save(MySqlConnection cn)
        {
            // Only TS_WorkCode_Function instances are serialized. Any other IWorkCode_Function in
            // the list is not stored.
            string functions = new JArray(_Functions.OfType<TS_WorkCode_Function>().Select(f => f.ToJson())).ToString(Newtonsoft.Json.Formatting.None);
            // The values are listed in the same order as the placeholders @n to @f. The update
            // appends dbId for @id.
            object[] values = { Convert.ToInt32(Number), Title, Desc, ValidForService, WriteMessages, NotDeletable, functions };
            if (ExistsInDB)
            {
                if (!ToolKit.mysql.Execute(cn, "UPDATE ts_workcodes SET WorkCode_Number = @n, WorkCode_Title = @t, WorkCode_Desc = @d, WorkCode_ValidForService = @s, WorkCode_WriteMessages = @m, WorkCode_NotDeletable = @k, WorkCode_Functions = @f WHERE id = @id", values.Concat(new object[] { dbId }).ToArray()))
                {
                    return false;
                }
            }
            else
            {
                int id = ToolKit.mysql.Execute_ReturnInsert(cn, "INSERT INTO ts_workcodes (WorkCode_Number, WorkCode_Title, WorkCode_Desc, WorkCode_ValidForService, WorkCode_WriteMessages, WorkCode_NotDeletable, WorkCode_Functions) VALUES (@n, @t, @d, @s, @m, @k, @f)", values);
                // A non-positive id means the insert failed, and dbId stays unset.
                if (id <= 0)
                {
                    return false;
                }
                dbId = id;
            }
            // The flag is cleared only on success, so a failed Save leaves the code marked
            // modified.
            _IsModified = false;
            return true;
        }

        public void AddFunction(IWorkCode_Function func)
        {
            if (func == null)
            {
                return;
            }
            // Attach gives the function the next ID and subscribes to its changes before the list
            // change is reported.
            Attach(func);
            OnPropertyChanged("Functions");
        }

        /// <summary>A new function of the catalogue entry DelegateID, last in order; null when the entry is unknown.</summary>
        public TS_WorkCode_Function AddNewFunction(Guid DelegateID, string Title)
        {
            TS_WorkCode_Function f = TS_WorkCode_Function.Create(DelegateID);
            if (f == null)
            {
                return null;
            }
            if (!string.IsNullOrEmpty(Title))
            {
                f.Title = Title;
            }
            // Order is one past the highest existing Order, not the count. With orders 1 and 3 the
            // new function gets 4; with no functions it gets 1.
            f.Order = _Functions.Count == 0 ? 1 : _Functions.Max(x => x.Order) + 1;
            AddFunction(f);
            return f;
        }

        public void RemoveFunction(IWorkCode_Function func)
        {
            if (func != null && _Functions.Remove(func))
            {
                // Unsubscribing stops a removed function from still marking this code modified.
                func.PropertyChanged -= Function_PropertyChanged;
                OnPropertyChanged("Functions");
            }
        }

        public IWorkCode Clone(ref TS_Record NewParent)
        {
            // The initializer sets the backing fields directly, so the copy starts with IsModified
            // false. HasExecuted is not copied.
            var wc = new TS_WorkCode
            {
                dbId = dbId,
                _Number = _Number,
                _Title = _Title,
                _Desc = _Desc,
                _ValidForService = _ValidForService,
                _WriteMessages = _WriteMessages,
                NotDeletable = NotDeletable,
                AuthorizedUse = AuthorizedUse,
                Record = NewParent
            };
            foreach (IWorkCode_Function f in _Functions)
            {
                // Attach renumbers each copied function and overwrites the ID its Clone copied.
                // Original IDs 2 and 5 become 1 and 2 in the copy.
                wc.Attach(f.Clone(wc));
            }
            return wc;
        }

        public override string ToString()
        {
            return OutputFullTitle;
        }

        private void Attach(IWorkCode_Function func)
        {
            // The new ID is one past the highest, so IDs never repeat within the list. With IDs 1,
            // 2 and 3, removing 2 and then adding a function gives 4.
            func.ID = _Functions.Count == 0 ? 1 : _Functions.Max(x => x.ID) + 1;
            if (func is TS_WorkCode_Function f)
            {
                // Only the concrete class carries an Owner back-reference.
                f.Owner = this;
            }
            func.PropertyChanged += Function_PropertyChanged;
            _Functions.Add(func);
        }

        private void Function_PropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            // Any change inside a function is reported as a change of Functions, which also marks
            // the code modified.
            OnPropertyChanged("Functions");
        }

        private void Set<T>(ref T field, T value, string name)
        {
            // An assignment of an equal value raises nothing and leaves IsModified unchanged.
            if (EqualityComparer<T>.Default.Equals(field, value))
            {
                return;
            }
            field = value;
            OnPropertyChanged(name);
        }

        private void OnPropertyChanged(string name)
        {
            // The flag is set before the event is raised, so handlers already see the code as
            // modified.
            _IsModified = true;
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(name));
        }
    }
}
