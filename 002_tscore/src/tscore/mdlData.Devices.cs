using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using System.Windows.Forms;
using CModule;
using CModule.Devices;
using MySql.Data.MySqlClient;
using ToolKit;

namespace tscore
{
    public static partial class mdlData
    {
        /// <summary>The devices page's checks of its devices (frmMain makes it at start-up).</summary>
        public static ThreadPoolForDevices thPool;

        /// <summary>
        /// Runs jobs on devices (the devices page's status checks) off the UI thread: one job at a
        /// time per device, a job asked again while one of the same device waits or runs is
        /// dropped. The WatchDog thread hands the waiting jobs out until the program stops.
        /// </summary>
        public class ThreadPoolForDevices
        {
            public delegate void DeviceTaskTV(IA_Device device, TreeNode TN);

            private class Job
            {
                public DeviceTaskTV Task;
                public IA_Device Device;
                public TreeNode Node;
            }

            private readonly object sync = new object();
            private readonly List<Job> waiting = new List<Job>();
            private readonly HashSet<int> running = new HashSet<int>();

            public Thread WatchDog;

            public ThreadPoolForDevices()
            {
                WatchDog = new Thread(Watch) { IsBackground = true, Name = "ThreadPoolForDevices" };
                WatchDog.Start();
            }

            public void NewJob(DeviceTaskTV task, IA_Device device, TreeNode TN)
            {
                if (task == null || device == null)
                    return;
                lock (sync)
                {
                    if (running.Contains(device.idDevice) || waiting.Any(j => j.Device.idDevice == device.idDevice))
                        return;
                    waiting.Add(new Job { Task = task, Device = device, Node = TN });
                }
            }

            /// <summary>Drops the jobs still waiting (the running ones end by themselves).</summary>
            public void Clear()
            {
                lock (sync)
                    waiting.Clear();
            }

            private void Watch()
            {
                while (!tsglobal.STOP_ALL)
                {
                    List<Job> start;
                    lock (sync)
                    {
                        start = waiting.ToList();
                        waiting.Clear();
                        foreach (Job j in start)
                            running.Add(j.Device.idDevice);
                    }
                    foreach (Job j in start)
                    {
                        Job job = j;
                        System.Threading.Tasks.Task.Run(() =>
                        {
                            try
                            {
                                job.Task(job.Device, job.Node);
                            }
                            catch (Exception ex)
                            {
                                tsglobal.WriteLog("Ex[ThreadPoolForDevices] " + job.Device.devicename_for_log + ": " + ex.Message, false);
                            }
                            finally
                            {
                                lock (sync)
                                    running.Remove(job.Device.idDevice);
                            }
                        });
                    }
                    tsglobal.LogSleep(100, "ThreadPoolForDevices.Watch", "", "", "", false);
                }
            }
        }

        public enum PositionDirecton
        {
            Horizontal,
            Vertical
        }

        /// <summary>Lays its visible controls one after the other from a point, MarginBetween apart.</summary>
        public class ControlPositioner
        {
            private readonly List<Control> controls = new List<Control>();
            public PositionDirecton FlowDirection = PositionDirecton.Horizontal;
            public int MarginBetween = 0;

            public void AddControl(Control control)
            {
                if (control != null && !controls.Contains(control))
                    controls.Add(control);
            }

            public void RepositionFromPoint(int x, int y)
            {
                foreach (Control c in controls.Where(c => c.Visible))
                {
                    c.Location = new Point(x, y);
                    if (FlowDirection == PositionDirecton.Vertical)
                        y += c.Height + MarginBetween;
                    else
                        x += c.Width + MarginBetween;
                }
            }
        }
    }

    /// <summary>What SmartSync has to do on the devices: the users' changes still to upload.</summary>
    public class Smart_Data
    {
        /// <summary>The enabled devices (into devices) and, by idDevice, their users' changes to upload.</summary>
        public static Dictionary<int, List<QueueAction>> GetQueueActionsDictionary(ref List<IA_Device> devices)
        {
            using (MySqlConnection cn = mysql.NewCN(false))
            {
                devices = tsglobal.GetDevices(cn, true).Where(d => !devices_shared.devList_LLKM.Contains(d.devType)).ToList();
                return GetQueueActionsDictionary(cn, devices);
            }
        }

        /// <summary>
        /// By idDevice, the users to insert, update or delete on each device: what ts_devices_users
        /// says the device holds against the users the device should hold (DeviceUsers).
        /// </summary>
        public static Dictionary<int, List<QueueAction>> GetQueueActionsDictionary(MySqlConnection cn, List<IA_Device> devices)
        {
            Dictionary<int, CTS_User> users = QueueAction.GetCTSUserListForQueue(cn, tsglobal.Iapp.shortcut_PersonalInfo_use);
            var tree = new Associations(cn);
            var theorical = new Dictionary<int, Dictionary<int, CTS_User>>();
            foreach (IA_Device device in devices)
                theorical[device.idDevice] = tree.DeviceUsers(device, users);
            Dictionary<int, Dictionary<int, UserForQueue>> current = devices_shared.GetCurrentUsers(cn, ref devices);
            return devices_shared.CreateQueueActions(ref devices, current, theorical);
        }

        /// <summary>
        /// The user and department associations of the areas and devices (ts_areadev_associations).
        /// A device takes the users its areas give it, from the main area down to the device
        /// itself: each level may authorise or exclude a department (with its sub-departments) or a
        /// user, the lower level winning and, on one level, the user over the department.
        /// </summary>
        private class Associations
        {
            private readonly Dictionary<int, int> area_parent = new Dictionary<int, int>();
            private readonly Dictionary<int, int> dept_parent = new Dictionary<int, int>();
            private readonly List<DataRow> rows = new List<DataRow>();

            public Associations(MySqlConnection cn)
            {
                foreach (DataRow dr in mysql.FillDT(cn, "SELECT tsa_id, tsa_parent_id FROM ts_areas").Rows)
                    area_parent[Convert.ToInt32(dr["tsa_id"])] = Convert.ToInt32(dr["tsa_parent_id"]);
                foreach (DataRow dr in mysql.FillDT(cn, "SELECT idDept, idUpDept FROM ts_depts").Rows)
                    dept_parent[Convert.ToInt32(dr["idDept"])] = Convert.ToInt32(dr["idUpDept"]);
                rows.AddRange(mysql.FillDT(cn, "SELECT * FROM ts_areadev_associations").Rows.Cast<DataRow>());
            }

            /// <summary>An id and its parents, the topmost first.</summary>
            private static List<int> Chain(int id, Dictionary<int, int> parents, int root)
            {
                var chain = new List<int>();
                while (!chain.Contains(id))
                {
                    chain.Insert(0, id);
                    if (id == root || !parents.ContainsKey(id))
                        break;
                    id = parents[id];
                }
                return chain;
            }

            private HashSet<int> Targets(int id, AreaTreeObjectType type, AssociationType assoc)
            {
                return new HashSet<int>(rows.Where(r => Convert.ToInt32(r["ada_areadev_id"]) == id
                                                     && Convert.ToInt32(r["ada_areadev_type"]) == (int)type
                                                     && Convert.ToInt32(r["ada_target_type"]) == (int)assoc)
                                            .Select(r => Convert.ToInt32(r["ada_target_id"])));
            }

            public Dictionary<int, CTS_User> DeviceUsers(IA_Device device, Dictionary<int, CTS_User> users)
            {
                var levels = Chain(device.idArea, area_parent, 0).Select(a => new KeyValuePair<int, AreaTreeObjectType>(a, AreaTreeObjectType.area)).ToList();
                if (levels.Count == 0 || levels[0].Key != 0)
                    levels.Insert(0, new KeyValuePair<int, AreaTreeObjectType>(0, AreaTreeObjectType.area));
                levels.Add(new KeyValuePair<int, AreaTreeObjectType>(device.idDevice, AreaTreeObjectType.device));

                var sets = levels.Select(l => new
                {
                    users = Targets(l.Key, l.Value, AssociationType.User),
                    depts = Targets(l.Key, l.Value, AssociationType.Department),
                    excl_users = Targets(l.Key, l.Value, AssociationType.ExclUser),
                    excl_depts = Targets(l.Key, l.Value, AssociationType.ExclDepartment)
                }).ToList();

                var ret = new Dictionary<int, CTS_User>();
                foreach (CTS_User u in users.Values)
                {
                    List<int> depts = Chain(u.idDept, dept_parent, 0);
                    bool valid = false;
                    foreach (var level in sets)
                    {
                        foreach (int d in depts)
                        {
                            if (level.excl_depts.Contains(d))
                                valid = false;
                            else if (level.depts.Contains(d))
                                valid = true;
                        }
                        if (level.excl_users.Contains(u.idUser_db))
                            valid = false;
                        else if (level.users.Contains(u.idUser_db))
                            valid = true;
                    }
                    if (valid)
                        ret[u.idUser] = u;
                }
                return ret;
            }
        }
    }
}
