using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using MySql.Data.MySqlClient;
using Newtonsoft.Json;
using Newtonsoft.Json.Serialization;
using ToolKit;

namespace tscore
{
    /// <summary>
    /// A SmartExport schema and what the editor works with: the schema's items (ObjectExport_List),
    /// the catalogue of fields by tab (InternalObject_List, ObjectTabItems), the containers it
    /// offers (LoopSelection), the file settings, and the subject and period of the export. A
    /// schema is kept as JSON in ts_export_templates (tp_data) and in .tss files.
    /// </summary>
    public class SmartExportManager
    {
        /// <summary>The containers the editor offers (Conditional: a conditional flow).</summary>
        public List<LoopType> LoopSelection = new List<LoopType> { LoopType.Users, LoopType.Days, LoopType.Records, LoopType.Conditional };
        /// <summary>One object of each field of the catalogue.</summary>
        public List<SE_Object> InternalObject_List;
        /// <summary>The catalogue by tab, one tab per kind of data.</summary>
        public TabControlDataContainer ObjectTabItems = new TabControlDataContainer();

        public List<ISERepeatable> ObjectExport_List = new List<ISERepeatable>();
        public SE_ExportFileSettings ExportFileSettings = new SE_ExportFileSettings();
        public string SchemaName = "Nuovo schema";
        /// <summary>tp_id of the schema's row; -1 when it has none.</summary>
        public int id_db = -1;

        public ISERepeatable SelectedExportObject;
        /// <summary>The loop or conditional flow the editor works in (null at the top of the schema).</summary>
        public SE_Loop SelectedLoop;

        public DateTime DateStart = DateTime.Today;
        public DateTime DateEnd = DateTime.Today;
        public IUserDept Subject;
        private volatile bool _ThInterrupt;

        /// <summary>Set to stop an export that is running.</summary>
        public bool ThInterrupt
        {
            get { return _ThInterrupt; }
            set { _ThInterrupt = value; }
        }

        /// <summary>What a template holds.</summary>
        private class TemplateData
        {
            public int Version = 1;
            public string SchemaName;
            public SE_ExportFileSettings ExportFileSettings;
            public List<ISERepeatable> ObjectExport_List;
        }

        /// <summary>Template types are named without their assembly, and only the schema's own types are read back.</summary>
        private class TemplateBinder : ISerializationBinder
        {
            private static readonly Type[] Known =
            {
                typeof(SE_Object), typeof(SE_Group), typeof(SE_Loop), typeof(SE_Conditional_Flow),
                typeof(OP_Plus), typeof(OP_Minus), typeof(OP_Assign), typeof(OP_Equals), typeof(OP_NotEquals),
                typeof(OP_GreaterThan), typeof(OP_LessThan), typeof(OP_Mod)
            };

            public Type BindToType(string assemblyName, string typeName)
            {
                Type t = Known.FirstOrDefault(k => k.Name == typeName);
                if (t == null)
                    throw new JsonSerializationException("Tipo non previsto in uno schema SmartExport: " + typeName);
                return t;
            }

            public void BindToName(Type serializedType, out string assemblyName, out string typeName)
            {
                assemblyName = null;
                typeName = serializedType.Name;
            }
        }

        private static JsonSerializerSettings TemplateSettings()
        {
            return new JsonSerializerSettings
            {
                TypeNameHandling = TypeNameHandling.Auto,
                SerializationBinder = new TemplateBinder(),
                ObjectCreationHandling = ObjectCreationHandling.Replace,
                Formatting = Formatting.Indented
            };
        }

        public SmartExportManager()
        {
            InternalObject_List = SE_Object.GetCatalogue();
            foreach (var g in InternalObject_List.GroupBy(o => o.LoopType))
            {
                var tab = new TabControlDataItem { TabName = mdlComune.LoopTypeToString(g.Key) };
                foreach (var o in g)
                    tab.Itemlist.Add(new TabItem(o.Name, o));
                ObjectTabItems.TabControlDataList.Add(tab);
            }
            string docs = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments);
            if (docs.Length > 0)
                ExportFileSettings.FileFolder = docs + Path.DirectorySeparatorChar;
        }

        #region editing

        /// <summary>Makes the loop or conditional flow the current container (anything else clears it).</summary>
        public void SetCurrentLoop(object Loop)
        {
            SelectedLoop = Loop as SE_Loop;
        }

        /// <summary>
        /// Puts a new item where the editor stands: in the selected group (or the group of the
        /// selected item), else at InsertPositon of the current container, else at the end of the
        /// schema.
        /// </summary>
        public void AddItem(ISERepeatable Item)
        {
            SE_Group group = SelectedExportObject as SE_Group ?? (SelectedExportObject == null ? null : SelectedExportObject.Parent as SE_Group);
            if (group != null)
            {
                Item.Parent = group;
                group.GroupedObjects.Add(Item);
            }
            else if (SelectedLoop != null)
            {
                List<ISERepeatable> list = SelectedLoop.SeoToLoop;
                int pos = Math.Max(0, Math.Min(SelectedLoop.InsertPositon, list.Count));
                Item.Parent = SelectedLoop;
                list.Insert(pos, Item);
                SelectedLoop.InsertPositon = pos + 1;
            }
            else
            {
                Item.Parent = null;
                ObjectExport_List.Add(Item);
            }
        }

        /// <summary>Takes the item out of the list that holds it; the selection and current container let go of it.</summary>
        public void DeleteSelectedObject(object Item)
        {
            var item = Item as ISERepeatable;
            if (item == null)
                return;
            if (item.Parent == null)
                ObjectExport_List.Remove(item);
            else if (item.Parent is SE_Group)
                ((SE_Group)item.Parent).GroupedObjects.Remove(item);
            else if (item.Parent is SE_Loop)
            {
                var loop = (SE_Loop)item.Parent;
                if (!loop.Items.Remove(item) && loop is SE_Conditional_Flow)
                    ((SE_Conditional_Flow)loop).ItemsFalse.Remove(item);
            }
            if (Contains(item, SelectedExportObject))
                SelectedExportObject = null;
            if (Contains(item, SelectedLoop))
                SelectedLoop = item.Parent as SE_Loop;
        }

        /// <summary>The item is Other or holds it.</summary>
        private static bool Contains(ISERepeatable Item, ISERepeatable Other)
        {
            for (ISERepeatable o = Other; o != null; o = o.Parent)
            {
                if (ReferenceEquals(o, Item))
                    return true;
            }
            return false;
        }

        #endregion

        #region templates

        /// <summary>The schema as a template (JSON): name, file settings and items.</summary>
        public static string SerializeTemplate(SmartExportManager SE)
        {
            var data = new TemplateData { SchemaName = SE.SchemaName, ExportFileSettings = SE.ExportFileSettings, ObjectExport_List = SE.ObjectExport_List };
            return JsonConvert.SerializeObject(data, TemplateSettings());
        }

        /// <summary>A schema from a template (a JsonException when the text is not one); it has no row yet.</summary>
        public static SmartExportManager FromTemplate(string Json)
        {
            var data = JsonConvert.DeserializeObject<TemplateData>(Json, TemplateSettings());
            if (data == null || data.ObjectExport_List == null)
                throw new JsonSerializationException("Il testo non è uno schema SmartExport");
            var se = new SmartExportManager();
            se.SchemaName = data.SchemaName ?? "";
            if (data.ExportFileSettings != null)
                se.ExportFileSettings = data.ExportFileSettings;
            se.ObjectExport_List = data.ObjectExport_List;
            se.Link(se.ObjectExport_List, null);
            return se;
        }

        /// <summary>Gives the items read back their parents and the operations their operands.</summary>
        private void Link(List<ISERepeatable> Items, ISERepeatable Parent)
        {
            Items.RemoveAll(i => i == null);
            foreach (var item in Items)
            {
                item.Parent = Parent;
                List<SE_Rule> rules = item is SE_Object ? ((SE_Object)item).Rules : item is SE_Group ? ((SE_Group)item).Rules : item is SE_Loop ? ((SE_Loop)item).Rules : null;
                if (rules != null)
                    rules.ForEach(r => r.Parent = item);
                if (item.AttachSums != null)
                    item.AttachSums.Operations.ForEach(o => LinkOperation(o, item));
                if (item.AttachConditonal != null)
                    item.AttachConditonal.Operations.ForEach(o => LinkOperation(o, item));
                if (item is SE_Group)
                    Link(((SE_Group)item).GroupedObjects, item);
                if (item is SE_Loop)
                    Link(((SE_Loop)item).Items, item);
                if (item is SE_Conditional_Flow)
                    Link(((SE_Conditional_Flow)item).ItemsFalse, item);
            }
        }

        private void LinkOperation(Operation Op, ISERepeatable Owner)
        {
            Op.Obj_Original = Resolve(Op.Stored[0], Owner);
            Op.Obj2_Original = Resolve(Op.Stored[1], Owner);
            Op.Obj3_Original = Resolve(Op.Stored[2], Owner);
            Op.Stored = new Operation.Operand[3];
        }

        private object Resolve(Operation.Operand d, ISERepeatable Owner)
        {
            if (d == null)
                return null;
            if (d.Self)
                return Owner;
            if (d.DelegateId.HasValue)
            {
                var own = Owner as SE_Object;
                if (own != null && own.DelegateId == d.DelegateId.Value)
                    return own;
                return InternalObject_List.FirstOrDefault(o => o.DelegateId == d.DelegateId.Value);
            }
            if (d.Loop.HasValue)
                return new SE_Loop(d.Loop.Value);
            return d.Text;
        }

        /// <summary>The schema of a ts_export_templates row (null when there is none or it cannot be read).</summary>
        public static SmartExportManager LoadTemplate(int tp_id, MySqlConnection cn = null)
        {
            DataRow dr = mysql.FillDR(cn, "SELECT tp_id, tp_name, tp_data FROM ts_export_templates WHERE tp_id = @tp_id", tp_id);
            if (dr == null)
                return null;
            try
            {
                SmartExportManager se = FromTemplate(Convert.ToString(dr["tp_data"]));
                se.id_db = Convert.ToInt32(dr["tp_id"]);
                se.SchemaName = Convert.ToString(dr["tp_name"]);
                return se;
            }
            catch (JsonException ex)
            {
                Console.WriteLine("SmartExport: schema " + tp_id + " illeggibile: " + ex.Message);
                return null;
            }
        }

        /// <summary>Writes the schema to its row (a new row when it has none, whose id goes to id_db).</summary>
        public static bool SaveTemplate(SmartExportManager SE)
        {
            string data = SerializeTemplate(SE);
            if (SE.id_db > 0 && mysql.Scalar<int>("SELECT COUNT(*) FROM ts_export_templates WHERE tp_id = @tp_id", SE.id_db) > 0)
                return mysql.Execute("UPDATE ts_export_templates SET tp_name = @name, tp_data = @data WHERE tp_id = @tp_id", SE.SchemaName, data, SE.id_db);
            int id = mysql.Execute_ReturnInsert("INSERT INTO ts_export_templates (tp_name, tp_default, tp_data) VALUES (@name, 0, @data)", SE.SchemaName, data);
            if (id <= 0)
                return false;
            SE.id_db = id;
            return true;
        }

        public bool Save()
        {
            return SaveTemplate(this);
        }

        /// <summary>Removes the schema's row; the schema is left without one.</summary>
        public static bool DeleteTemplate(SmartExportManager SE)
        {
            if (SE.id_db <= 0)
                return false;
            bool ok = mysql.Execute("DELETE FROM ts_export_templates WHERE tp_id = @tp_id", SE.id_db);
            if (ok)
                SE.id_db = -1;
            return ok;
        }

        /// <summary>
        /// Gives the schema a name no other template has: its name plus Suffix when free, else
        /// with " (2)", " (3)"... ("Paghe - Copia", then "Paghe - Copia (2)").
        /// </summary>
        public static void Rec_IncrementcopiedTemplateName(SmartExportManager SE, string Suffix, int Count)
        {
            string name = SE.SchemaName + Suffix;
            if (mysql.Scalar<int>("SELECT COUNT(*) FROM ts_export_templates WHERE tp_name = @name AND tp_id <> @tp_id", name, SE.id_db) > 0)
            {
                Rec_IncrementcopiedTemplateName(SE, " (" + (Count + 1) + ")", Count + 1);
                return;
            }
            SE.SchemaName = name;
        }

        /// <summary>
        /// Adds the schema of a .tss file as a new template (named after the file when the schema
        /// has no name, renamed when the name is taken). Throws when the file is not a schema or
        /// cannot be saved.
        /// </summary>
        public static SmartExportManager ImportFromFile(string FilePath)
        {
            SmartExportManager se = FromTemplate(File.ReadAllText(FilePath));
            se.id_db = -1;
            if (string.IsNullOrWhiteSpace(se.SchemaName))
                se.SchemaName = Path.GetFileNameWithoutExtension(FilePath);
            Rec_IncrementcopiedTemplateName(se, "", 1);
            if (!SaveTemplate(se))
                throw new IOException("Salvataggio dello schema importato fallito");
            return se;
        }

        #endregion
    }
}
