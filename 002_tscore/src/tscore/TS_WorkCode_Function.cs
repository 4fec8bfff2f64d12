using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using Newtonsoft.Json.Linq;

namespace tscore
{
    /// <summary>
    /// A special function (rule) attached to a work code. The catalogue of the functions a code can
    /// take is TS_ProjectsManager.GetWorkcodeFunctions: each entry is known by its Guid (the
    /// DelegateID the options page binds to) and by its position in the catalogue (the int
    /// DelegateID of IWorkCode_Function: 0 = calculate the day with a timetable, whose id is
    /// Parameters(0)).
    /// </summary>
    public class TS_WorkCode_Function : IWorkCode_Function, INotifyPropertyChanged
    {
        /// <summary>Function 0: the clocking's day is calculated with the timetable of Parameters(0).</summary>
        public static readonly Guid TimetableFunction = new Guid("5b0c8f5e-1d3a-4f59-9a43-0c6a3e2f7d01");

        public event PropertyChangedEventHandler PropertyChanged;

        private int _ID;
        private int _Order;
        private string _Title = "";

        /// <summary>The work code this function belongs to (null for the catalogue entries).</summary>
        public IWorkCode Owner;

        /// <summary>The catalogue entry this function is (what the options page binds as ValueMember).</summary>
        public Guid DelegateID { get; private set; }

        public int ID
        {
            get { return _ID; }
            set { _ID = value; }
        }

        /// <summary>Position of the catalogue entry (0 = timetable); -1 for an unknown Guid.</summary>
        int IWorkCode_Function.DelegateID
        {
            get { return Catalogue.FindIndex(x => x.Key == DelegateID); }
            set { DelegateID = Catalogue[value].Key; }
        }

        public int Order
        {
            get { return _Order; }
            set
            {
                _Order = value;
                OnPropertyChanged("Order");
            }
        }

        public string Title
        {
            get { return _Title; }
            set
            {
                _Title = value ?? "";
                OnPropertyChanged("Title");
            }
        }

        public WorkCodeHooks hook { get; set; }

        /// <summary>The values the function works with, each editable through its own control.</summary>
        public ParameterList Parameters { get; private set; }

        /// <summary>
        /// The known functions: Guid, default title, hook and the parameters with their default
        /// values. The timetable function takes the id of a ts_timetables row.
        /// </summary>
        private static readonly List<KeyValuePair<Guid, Func<TS_WorkCode_Function>>> Catalogue = new List<KeyValuePair<Guid, Func<TS_WorkCode_Function>>>
        {
            new KeyValuePair<Guid, Func<TS_WorkCode_Function>>(TimetableFunction, () =>
            {
                var f = new TS_WorkCode_Function(TimetableFunction, "Calcola la giornata con l'orario", WorkCodeHooks.OnPreCalc);
                f.Parameters.Add(new mdlComune.TS_ControlBinding("Orario", 0), ParameterKind.Timetable);
                return f;
            })
        };

        private TS_WorkCode_Function(Guid delegateId, string title, WorkCodeHooks hook)
        {
            DelegateID = delegateId;
            _Title = title;
            this.hook = hook;
            Parameters = new ParameterList(this);
        }

        /// <summary>A new function of the catalogue entry delegateId (null when the Guid is unknown).</summary>
        public static TS_WorkCode_Function Create(Guid delegateId)
        {
            var entry = Catalogue.FirstOrDefault(x => x.Key == delegateId);
            return entry.Value == null ? null : entry.Value();
        }

        /// <summary>One fresh function per catalogue entry.</summary>
        public static List<TS_WorkCode_Function> CreateCatalogue()
        {
            return Catalogue.Select(x => x.Value()).ToList();
        }

        /// <summary>The function as WorkCode_Functions stores it (Guid, order, title, parameter values).</summary>
        public JObject ToJson()
        {
            return new JObject
            {
                ["Delegate"] = DelegateID.ToString(),
                ["Order"] = Order,
                ["Title"] = Title,
                ["Values"] = new JArray(Parameters.Select(p => p.Value == null ? JValue.CreateNull() : JToken.FromObject(p.Value)))
            };
        }

        /// <summary>A function read back from its stored form (null when its Guid is no longer in the catalogue).</summary>
        public static TS_WorkCode_Function FromJson(JObject o)
        {
            Guid g;
            if (!Guid.TryParse((string)o["Delegate"], out g))
            {
                return null;
            }
            TS_WorkCode_Function f = Create(g);
            if (f == null)
            {
                return null;
            }
            f._Order = (int?)o["Order"] ?? 0;
            f._Title = (string)o["Title"] ?? f._Title;
            var values = o["Values"] as JArray;
            for (int i = 0; values != null && i < values.Count && i < f.Parameters.Count; i++)
            {
                object def = f.Parameters[i].Value;
                f.Parameters[i].Value = values[i].Type == JTokenType.Null ? null : (def == null ? values[i].ToObject<object>() : values[i].ToObject(def.GetType()));
            }
            return f;
        }

        public IWorkCode_Function Clone(IWorkCode Pe)
        {
            TS_WorkCode_Function f = FromJson(ToJson());
            f.ID = ID;
            f.Owner = Pe;
            return f;
        }

        private void OnPropertyChanged(string name)
        {
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(name));
        }

        /// <summary>How a parameter is edited.</summary>
        public enum ParameterKind
        {
            Value,
            Timetable
        }

        /// <summary>
        /// The parameters of a function. GenarateControls builds their editors (a timetable is
        /// chosen from ts_timetables); Dispose frees the controls built last.
        /// </summary>
        public class ParameterList : List<mdlComune.TS_ControlBinding>, IDisposable
        {
            private readonly TS_WorkCode_Function Function;
            private readonly List<ParameterKind> Kinds = new List<ParameterKind>();
            private readonly List<Control> Generated = new List<Control>();

            public ParameterList(TS_WorkCode_Function function)
            {
                Function = function;
            }

            public void Add(mdlComune.TS_ControlBinding binding, ParameterKind kind)
            {
                base.Add(binding);
                Kinds.Add(kind);
                // an edited value is a change of the function, so of its work code
                binding.PropertyChanged += (s, e) => Function.OnPropertyChanged("Parameters");
            }

            /// <summary>A label and an editor per parameter; an edit sets the parameter's Value.</summary>
            public List<Control> GenarateControls()
            {
                Dispose();
                for (int i = 0; i < Count; i++)
                {
                    mdlComune.TS_ControlBinding binding = this[i];
                    if (i < Kinds.Count && Kinds[i] == ParameterKind.Timetable)
                    {
                        Generated.Add(new Label { Text = binding.Text, AutoSize = true });
                        DataTable dt = ToolKit.mysql.FillDT("SELECT idTime, timeName FROM ts_timetables WHERE hidden = 0 ORDER BY timeName") ?? new DataTable();
                        var cb = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList };
                        var items = dt.Rows.Cast<DataRow>().Select(r => new mdlComune.ComboElement(r["timeName"].ToString(), Convert.ToInt32(r["idTime"]))).ToList();
                        cb.Items.AddRange(items.ToArray());
                        int current = Convert.ToInt32(binding.Value ?? 0);
                        cb.SelectedIndex = items.FindIndex(x => (int)x.Value == current);
                        cb.SelectedIndexChanged += (s, e) =>
                        {
                            if (cb.SelectedIndex >= 0)
                            {
                                binding.Value = items[cb.SelectedIndex].Value;
                            }
                        };
                        Generated.Add(cb);
                    }
                    else
                    {
                        Generated.AddRange(binding.GenarateControl(i + 1, Control.DefaultFont));
                    }
                }
                return new List<Control>(Generated);
            }

            public void Dispose()
            {
                foreach (Control c in Generated)
                {
                    c.Dispose();
                }
                Generated.Clear();
            }
        }
    }
}
