using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using MySql.Data.MySqlClient;

namespace tscore
{
    /// <summary>
    /// The work codes (ts_workcodes) and the projects tree (ts_projects) as the pages share them:
    /// GetManager hands out the one manager, read from the database when asked to refresh (or the
    /// first time). Work-code numbers are unique: SaveWorkcodes writes nothing for a code whose
    /// number another code has. NotDeletable codes are never deleted.
    /// </summary>
    public class TS_ProjectsManager
    {
        /// <summary>Whether the calendar functions (work plans, timetables) are available: Planner active or Demo.</summary>
        public static bool CalendarsEnabled = false;

        private static TS_ProjectsManager Manager;
        private static readonly object ManagerLock = new object();

        private List<TS_WorkCode> _Workcodes = new List<TS_WorkCode>();

        /// <summary>The work codes by number, the unsaved ones last.</summary>
        public List<TS_WorkCode> GetWorkcodes
        {
            get { return _Workcodes; }
        }

        public ProjectTree Projects { get; private set; } = new ProjectTree();

        /// <summary>The functions a work code can take (the calendar ones only while CalendarsEnabled).</summary>
        public List<TS_WorkCode_Function> GetWorkcodeFunctions
        {
            get { return CalendarsEnabled ? TS_WorkCode_Function.CreateCatalogue() : new List<TS_WorkCode_Function>(); }
        }

        public static TS_ProjectsManager GetManager(bool Refresh = false)
        {
            return GetManager(null, Refresh);
        }

        public static TS_ProjectsManager GetManager(MySqlConnection cn, bool Refresh = false)
        {
            lock (ManagerLock)
            {
                if (Manager == null)
                {
                    Manager = new TS_ProjectsManager();
                    Refresh = true;
                }
                if (Refresh)
                {
                    Manager.RefreshFromDB(cn);
                }
                return Manager;
            }
        }

        /// <summary>Reads the work codes and the projects (with their associations) again; unsaved changes are dropped.</summary>
        public void RefreshFromDB(MySqlConnection cn = null)
        {
            bool own = cn == null;
            if (own)
            {
                cn = ToolKit.mysql.NewCN();
            }
            try
            {
                DataTable dt = ToolKit.mysql.FillDT(cn, "SELECT * FROM ts_workcodes ORDER BY WorkCode_Number");
                _Workcodes = dt == null ? new List<TS_WorkCode>() : dt.Rows.Cast<DataRow>().Select(r => new TS_WorkCode(r)).ToList();

                var tree = new ProjectTree();
                tree.Fill(cn);
                Projects = tree;
            }
            finally
            {
                if (own)
                {
                    cn.Dispose();
                }
            }
        }

        /// <summary>A new unsaved work code with the first free number above the others.</summary>
        public TS_WorkCode CreateNewWorkCode()
        {
            var wc = new TS_WorkCode();
            wc.Number = (_Workcodes.Count == 0 ? 1 : _Workcodes.Max(x => Convert.ToInt32(x.Number)) + 1).ToString();
            wc.IsModified = false;
            _Workcodes.Add(wc);
            return wc;
        }

        public bool SaveWorkcodes()
        {
            using (MySqlConnection cn = ToolKit.mysql.NewCN())
            {
                return SaveWorkcodes(cn);
            }
        }

        /// <summary>
        /// Writes the new and modified codes. A code whose number another code has (here or in the
        /// database) is refused and stays modified; the result is false when any code was refused.
        /// </summary>
        public bool SaveWorkcodes(MySqlConnection cn)
        {
            if (cn == null)
            {
                return SaveWorkcodes();
            }
            bool all = true;
            foreach (TS_WorkCode wc in _Workcodes.Where(x => !x.ExistsInDB || x.IsModified).ToList())
            {
                if (wc.NotDeletable && wc.ExistsInDB)
                {
                    // kept as stored
                    continue;
                }
                bool duplicate = _Workcodes.Any(x => x != wc && x.Number == wc.Number)
                    || ToolKit.mysql.Scalar(cn, "SELECT id FROM ts_workcodes WHERE WorkCode_Number = @n AND id <> @id", Convert.ToInt32(wc.Number), wc.dbId) != null;
                if (duplicate || !wc.Save(cn))
                {
                    all = false;
                }
            }
            return all;
        }

        /// <summary>Takes the stored values of the code back; false when it is no longer stored.</summary>
        public bool RefreshWorkCode(TS_WorkCode WorkCode)
        {
            if (WorkCode == null || !WorkCode.ExistsInDB)
            {
                return false;
            }
            DataRow dr = ToolKit.mysql.FillDR("SELECT * FROM ts_workcodes WHERE id = @id", WorkCode.dbId);
            if (dr == null)
            {
                _Workcodes.Remove(WorkCode);
                return false;
            }
            WorkCode.RefreshFromDR(dr);
            return true;
        }

        /// <summary>Deletes the code and the projects' links to it; a NotDeletable code is kept.</summary>
        public bool DeleteWorkCode(MySqlConnection cn, TS_WorkCode WorkCode)
        {
            if (WorkCode == null || WorkCode.NotDeletable)
            {
                return false;
            }
            if (WorkCode.ExistsInDB)
            {
                ToolKit.mysql.Execute(cn, "DELETE FROM ts_projects_associations WHERE pja_type = @t AND pja_target_id = @id", (int)AssociationType.workcode, WorkCode.dbId);
                if (!ToolKit.mysql.Execute(cn, "DELETE FROM ts_workcodes WHERE id = @id AND WorkCode_NotDeletable = 0", WorkCode.dbId))
                {
                    return false;
                }
            }
            _Workcodes.Remove(WorkCode);
            Projects.ForEach(p => { p.IsLoading = true; p.AuthWorkcodes.Remove(WorkCode.dbId); p.IsLoading = false; });
            return true;
        }

        /// <summary>The projects tree: the main project (parent -1) on top, sub-projects by parent id.</summary>
        public class ProjectTree : DataTree<TS_Project>
        {
            public void Fill(MySqlConnection cn)
            {
                TopNodes.Clear();
                DataTable dt = ToolKit.mysql.FillDT(cn, "SELECT * FROM ts_projects ORDER BY prj_project_id");
                if (dt == null)
                {
                    return;
                }
                List<TS_Project> all = dt.Rows.Cast<DataRow>().Select(r => new TS_Project(r)).ToList();
                foreach (TS_Project p in all)
                {
                    p.IsLoading = true;
                    p.GetAssociations(cn);
                    p.Parent = all.FirstOrDefault(x => x.ProjectID == p.ParentID && x != p);
                    if (p.Parent == null)
                    {
                        TopNodes.Add(p);
                    }
                    else
                    {
                        p.Parent.SubNodes.Add(p);
                    }
                }
                all.ForEach(p => p.IsLoading = false);
            }

            public override void FillTree()
            {
                using (MySqlConnection cn = ToolKit.mysql.NewCN())
                {
                    Fill(cn);
                }
            }
        }
    }
}
