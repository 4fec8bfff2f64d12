/*
 * Models one ts_areas row as a node of the area tree, loaded from a row or by id and saved back.
 * An id of -1 marks an unsaved area, so saving inserts it. The main area is id 0 with parent_id
 * -1, and its name reads as a fixed label. Devices are filled lazily from the database, or from a
 * supplied list filtered by idArea. Deleting moves child areas and devices to the area's own
 * parent, then sets id to 0.
 */
using Devices = CModule.Devices;
using MySql.Data.MySqlClient;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using tscore.Extensions;
namespace tscore
{
    public class TS_Area : IAreaTreeObject
    {
        public int id { get; set; }
        public List<Devices.IA_Device> devices;
        private string _name;
        public AreaTreeObjectType object_type { get { return AreaTreeObjectType.area; }}
        int IAreaTreeObject.id => id;
        string IAreaTreeObject.name => name;
        /// <summary>
        /// Names longer than 22 characters become their first 20 plus "..", so a 25-character name
        /// shows as 22 characters.
        /// </summary>
        string IAreaTreeObject.shortname => name.Length <= 22 ? name : name.Substring(0,20)+"..";
        public int parent_id;
        int IAreaTreeObject.parent_id => parent_id;
        bool IAreaTreeObject.enabled => true;
        public string name
        {
            get
            {
                // Any negative parent_id returns the fixed label and ignores _name.
                if (parent_id < 0)
                    return "Tutti i dispositivi";
                else
                    return _name;
            }
            set
            {
                // The check uses parent_id at the moment of assignment, so parent_id must be set
                // first. create_main_area sets parent_id to -1 only after the constructor has
                // stored "new area". _name therefore keeps that text while the getter shows the
                // label.
                _name = (parent_id >= 0 ? value : "");
            }
        }

        public TS_Area() : base()
        {
            id = -1;
            parent_id = 0;
            name = "new area";
        }
        public TS_Area(int id) : this() {
            using (MySqlConnection cn = ToolKit.mysql.NewCN())
                populate(id, cn);
        }
        public TS_Area(int id, MySqlConnection cn) : this() { populate(id, cn); }
        public TS_Area(DataRow dr) : this() { populate(dr); }

        private void populate(int id, MySqlConnection cn)
        {
            populate(ToolKit.mysql.FillDR("SELECT * FROM ts_areas WHERE tsa_id = @id", cn, id));
        }
        private void populate(DataRow dr)
        {
            // A null row keeps the constructor defaults: id -1 and the name "new area".
            if (dr == null)
                return;
            id = (int)dr["tsa_id"];
            parent_id = (int)dr["tsa_parent_id"];
            // name is assigned after parent_id so the setter sees the loaded parent.
            name = dr["tsa_name"].ToString();
        }
        public static TS_Area create_main_area()
        {
            return new TS_Area() { id = 0, parent_id = -1 };
        }
        public bool save()
        {
            if (id == 0 && parent_id == 0)
                return false;
            using (MySqlConnection cn = ToolKit.mysql.NewCN())
                return save(cn);
        }
        public bool save(MySqlConnection cn)
        {
            if (id == 0 && parent_id == 0)
                return false;
            string cmd;
            if (id == -1)
            {
                cmd = @"INSERT INTO ts_areas (tsa_name, tsa_parent_id) VALUES (@tsa_name, @tsa_parent_id);";
                // The values are passed in placeholder order. The returned key replaces -1, and
                // any result of 0 or less reports failure.
                id = ToolKit.mysql.Execute_ReturnInsert(cn, cmd, name, parent_id);
                return id > 0;
            }
            else
            {
                cmd = @"UPDATE ts_areas SET tsa_name = @name, tsa_parent_id = @parent_id WHERE tsa_id = @id;";
                return ToolKit.mysql.Execute(cn, cmd, name, parent_id, id);
            }
        }

        public bool is_main_area { get { return id == 0 && parent_id == -1; } }

        private void load_devices(bool refresh = false)
        {
            if (devices != null && refresh == false)
                return;
            using (MySqlConnection cn = ToolKit.mysql.NewCN())
                load_devices(cn, refresh);
        }
        private void load_devices(MySqlConnection cn, bool refresh = false)
        {
            if (devices != null && refresh == false)
                return;
            // This passes an empty ts_devices array and, unlike the list overload, does not narrow
            // the result by idArea.
            devices = CModule.tsglobal.GetDevices(cn, false, new Devices.ts_devices[0]);
        }
        public void load_devices(List<Devices.IA_Device> devices)
        {
            this.devices = devices.Where(d => d.idArea == this.id).ToList();
            if (this.devices == null)
                this.devices = new List<Devices.IA_Device>();
        }
        public bool delete()
        {
            // Unsaved areas (-1) and main or already-deleted areas (0) report success with no
            // database work.
            if (id <= 0)
                return true;
            using (MySqlConnection cn = ToolKit.mysql.NewCN())
                return delete(cn);
        }
        public bool delete(MySqlConnection cn)
        {
            if (id <= 0)
                return true;
            // The dependent cleanup runs only after the area row itself has been deleted.
            if (ToolKit.mysql.Execute(cn, "DELETE FROM ts_areas WHERE tsa_id = @id", id))
            {
                string cmd = @"DELETE FROM ts_areadev_associations WHERE ada_areadev_id = @area_id AND ada_areadev_type = @area_type;";
                ToolKit.mysql.Execute(cn, cmd, id, AreaTreeObjectType.area);
                cmd = "UPDATE ts_areas SET tsa_parent_id = @new_parent_id WHERE tsa_parent_id = @old_parent_id;";
                cmd += "UPDATE ts_devices SET tsa_id = @new_parent_id WHERE tsa_id = @old_parent_id;";
                // parent_id fills @new_parent_id and id fills @old_parent_id in both statements.
                // For example, deleting area 5 under area 2 moves area 5's child areas and devices
                // to area 2.
                ToolKit.mysql.Execute(cn, cmd, parent_id, id);
                // With id set to 0, later delete calls return true without touching the database.
                id = 0;
                return true;
            }
            else
                return false;
        }

    }
}
