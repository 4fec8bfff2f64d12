using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using MySql.Data.MySqlClient;

namespace tscore
{
    /// <summary>
    /// A project of ts_projects with its associations in ts_projects_associations (pja_type is an
    /// AssociationType): the users and departments authorised or excluded and the work codes
    /// allowed. The main project (ParentID -1) is the root; sub-projects hang below it and inherit
    /// its work codes. Any change of a name or a list marks the project as requiring a save and
    /// raises OnPropertiesModified; Revert takes the saved state back.
    /// </summary>
    public class TS_Project : TS_TreeNode<TS_Project>
    {
        /// <summary>While true, RequiresSave is not changed and OnPropertiesModified is not raised.</summary>
        public bool IsLoading = false;
        public event Action OnPropertiesModified;

        /// <summary>ts_projects.prj_project_id; -1 while the project is not saved.</summary>
        public int ProjectID = -1;
        /// <summary>The parent project's id; -1 for the main project.</summary>
        public int ParentID = -1;

        private string _Name = "";
        private string _ShortName = "";
        private string _Description = "";

        public EventList<int> AuthUsers { get; private set; }
        public EventList<int> AuthDepartments { get; private set; }
        public EventList<int> ExclUsers { get; private set; }
        public EventList<int> ExclDepartments { get; private set; }
        public EventList<int> AuthWorkcodes { get; private set; }

        private bool _RequiresSave;
        public bool RequiresSave
        {
            get { return _RequiresSave; }
            private set
            {
                if (!IsLoading)
                {
                    _RequiresSave = value;
                    OnPropertiesModified?.Invoke();
                }
            }
        }

        public string Name
        {
            get { return _Name; }
            set { SetText(ref _Name, value); }
        }

        public string ShortName
        {
            get { return _ShortName; }
            set { SetText(ref _ShortName, value); }
        }

        public string Description
        {
            get { return _Description; }
            set { SetText(ref _Description, value); }
        }

        public TS_Project()
        {
            SubNodes = new List<TS_Project>();
            AuthUsers = NewList();
            AuthDepartments = NewList();
            ExclUsers = NewList();
            ExclDepartments = NewList();
            AuthWorkcodes = NewList();
        }

        /// <summary>A new (unsaved) sub-project of Parent.</summary>
        public TS_Project(TS_Project Parent) : this()
        {
            this.Parent = Parent;
            ParentID = Parent.ProjectID;
        }

        /// <summary>A project from its ts_projects row (associations are read by GetAssociations).</summary>
        public TS_Project(DataRow dr) : this()
        {
            FromDR(dr);
        }

        private EventList<int> NewList()
        {
            var l = new EventList<int>();
            l.AddEvent += (e) => { RequiresSave = true; };
            l.RemoveEvent += (e) => { RequiresSave = true; };
            return l;
        }

        private void SetText(ref string field, string value)
        {
            value = value ?? "";
            if (field == value)
            {
                return;
            }
            field = value;
            RequiresSave = true;
        }

        private void FromDR(DataRow dr)
        {
            ProjectID = Convert.ToInt32(dr["prj_project_id"]);
            ParentID = Convert.ToInt32(dr["prj_parent_id"]);
            _Name = dr["prj_name"].ToString();
            _ShortName = dr["prj_shortname"].ToString();
            _Description = dr["prj_description"].ToString();
        }

        /// <summary>Reads the five lists back from ts_projects_associations.</summary>
        public void GetAssociations(MySqlConnection cn)
        {
            bool loading = IsLoading;
            IsLoading = true;
            AuthUsers.Clear();
            AuthDepartments.Clear();
            ExclUsers.Clear();
            ExclDepartments.Clear();
            AuthWorkcodes.Clear();
            DataTable dt = ToolKit.mysql.FillDT(cn, "SELECT pja_type, pja_target_id FROM ts_projects_associations WHERE pja_project_id = @id ORDER BY pja_id", ProjectID);
            foreach (DataRow r in dt.Rows)
            {
                int target = Convert.ToInt32(r["pja_target_id"]);
                switch ((AssociationType)Convert.ToInt32(r["pja_type"]))
                {
                    case AssociationType.User: AuthUsers.Add(target); break;
                    case AssociationType.Department: AuthDepartments.Add(target); break;
                    case AssociationType.workcode: AuthWorkcodes.Add(target); break;
                    case AssociationType.ExclUser: ExclUsers.Add(target); break;
                    case AssociationType.ExclDepartment: ExclDepartments.Add(target); break;
                }
            }
            IsLoading = loading;
        }

        public void UpdateAssociations()
        {
            using (MySqlConnection cn = ToolKit.mysql.NewCN())
            {
                UpdateAssociations(cn);
            }
        }

        /// <summary>Replaces the stored associations of this project with the five lists.</summary>
        public void UpdateAssociations(MySqlConnection cn)
        {
            ToolKit.mysql.Execute(cn, "DELETE FROM ts_projects_associations WHERE pja_project_id = @id", ProjectID);
            var lists = new List<KeyValuePair<AssociationType, EventList<int>>>
            {
                new KeyValuePair<AssociationType, EventList<int>>(AssociationType.User, AuthUsers),
                new KeyValuePair<AssociationType, EventList<int>>(AssociationType.Department, AuthDepartments),
                new KeyValuePair<AssociationType, EventList<int>>(AssociationType.workcode, AuthWorkcodes),
                new KeyValuePair<AssociationType, EventList<int>>(AssociationType.ExclUser, ExclUsers),
                new KeyValuePair<AssociationType, EventList<int>>(AssociationType.ExclDepartment, ExclDepartments)
            };
            foreach (var l in lists)
            {
                foreach (int target in l.Value.Distinct())
                {
                    ToolKit.mysql.Execute(cn, "INSERT INTO ts_projects_associations (pja_project_id, pja_type, pja_target_id) VALUES (@p, @t, @id)", ProjectID, (int)l.Key, target);
                }
            }
        }

        public bool Save()
        {
            using (MySqlConnection cn = ToolKit.mysql.NewCN())
            {
                return Save(cn);
            }
        }

        /// <summary>Writes the project (insert when new) and its associations; clears RequiresSave.</summary>
        public bool Save(MySqlConnection cn)
        {
            if (ProjectID == -1)
            {
                int id = ToolKit.mysql.Execute_ReturnInsert(cn, "INSERT INTO ts_projects (prj_parent_id, prj_name, prj_shortname, prj_description) VALUES (@p, @n, @s, @d)", ParentID, Name, ShortName, Description);
                if (id <= 0)
                {
                    return false;
                }
                ProjectID = id;
                if (Parent != null && !Parent.SubNodes.Contains(this))
                {
                    Parent.SubNodes.Add(this);
                }
            }
            else if (!ToolKit.mysql.Execute(cn, "UPDATE ts_projects SET prj_parent_id = @p, prj_name = @n, prj_shortname = @s, prj_description = @d WHERE prj_project_id = @id", ParentID, Name, ShortName, Description, ProjectID))
            {
                return false;
            }
            UpdateAssociations(cn);
            RequiresSave = false;
            return true;
        }

        public bool Delete()
        {
            using (MySqlConnection cn = ToolKit.mysql.NewCN())
            {
                return Delete(cn);
            }
        }

        /// <summary>Deletes the project, its sub-projects and their associations; the main project is never deleted.</summary>
        public bool Delete(MySqlConnection cn)
        {
            if (ProjectID <= 0 || ParentID == -1)
            {
                return false;
            }
            foreach (TS_Project sub in SubNodes.ToList())
            {
                sub.Delete(cn);
            }
            ToolKit.mysql.Execute(cn, "DELETE FROM ts_projects_associations WHERE pja_project_id = @id", ProjectID);
            bool done = ToolKit.mysql.Execute(cn, "DELETE FROM ts_projects WHERE prj_project_id = @id", ProjectID);
            if (Parent != null)
            {
                Parent.SubNodes.Remove(this);
            }
            return done;
        }

        public bool Revert()
        {
            using (MySqlConnection cn = ToolKit.mysql.NewCN())
            {
                return Revert(cn);
            }
        }

        /// <summary>Takes the saved names and associations back; false when the project is no longer stored.</summary>
        public bool Revert(MySqlConnection cn)
        {
            DataRow dr = ToolKit.mysql.FillDR(cn, "SELECT * FROM ts_projects WHERE prj_project_id = @id", ProjectID);
            if (dr == null)
            {
                return false;
            }
            IsLoading = true;
            FromDR(dr);
            GetAssociations(cn);
            IsLoading = false;
            RequiresSave = false;
            return true;
        }

        /// <summary>Whether the work code is allowed here, directly or through a parent project.</summary>
        public bool WorkCodeInProject(TS_WorkCode WorkCode)
        {
            return WorkCode != null && RecurseUp(p => p.AuthWorkcodes.Contains(WorkCode.dbId));
        }

        /// <summary>
        /// The users (ts_users.id) the project takes in, as the projects tree checks them: going down
        /// from the top departments, an authorised department takes in its subtree, an excluded
        /// one (not also authorised) leaves it out; a user is in when authorised, or when the
        /// department takes him in and he is not excluded.
        /// </summary>
        public List<int> EffectiveUsers(MySqlConnection cn)
        {
            DataTable depts = ToolKit.mysql.FillDT(cn, "SELECT idDept, idUpDept FROM ts_depts");
            DataTable users = ToolKit.mysql.FillDT(cn, "SELECT id, idDept FROM ts_users");
            var children = depts.Rows.Cast<DataRow>().ToLookup(r => Convert.ToInt32(r["idUpDept"]), r => Convert.ToInt32(r["idDept"]));
            var ids = new HashSet<int>(depts.Rows.Cast<DataRow>().Select(r => Convert.ToInt32(r["idDept"])));
            var included = new Dictionary<int, bool>();

            Action<int, bool> walk = null;
            walk = (dept, inherited) =>
            {
                bool inc = AuthDepartments.Contains(dept) || (inherited && !ExclDepartments.Contains(dept));
                included[dept] = inc;
                foreach (int sub in children[dept])
                {
                    if (!included.ContainsKey(sub))
                    {
                        walk(sub, inc);
                    }
                }
            };
            foreach (DataRow r in depts.Rows)
            {
                // top departments: no parent among the departments
                if (!ids.Contains(Convert.ToInt32(r["idUpDept"])) || Convert.ToInt32(r["idUpDept"]) == Convert.ToInt32(r["idDept"]))
                {
                    walk(Convert.ToInt32(r["idDept"]), false);
                }
            }

            var result = new List<int>();
            foreach (DataRow r in users.Rows)
            {
                int id = Convert.ToInt32(r["id"]);
                bool inDept;
                included.TryGetValue(Convert.ToInt32(r["idDept"]), out inDept);
                if (AuthUsers.Contains(id) || (inDept && !ExclUsers.Contains(id)))
                {
                    result.Add(id);
                }
            }
            return result;
        }
    }
}
