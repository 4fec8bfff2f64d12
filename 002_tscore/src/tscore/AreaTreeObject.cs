using MySql.Data.MySqlClient;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;

namespace tscore
{
    /// <summary>
    /// Wraps an IAreaTreeObject as a tree node and tracks its user and department allow/exclude
    /// lists, flagging the node for saving when they change.
    /// </summary>
    public class AreaTreeObject : TS_TreeNode<AreaTreeObject>, IAreaTreeObject
    {
        /// <summary>
        /// While true, RequiresSave is not changed and OnPropertiesModified is not raised.
        /// </summary>
        public bool IsLoading = false;
        public event Action OnPropertiesModified;

        private IAreaTreeObject TreeObject { get; set; }

        //IAreaTreeObject Methods
        public AreaTreeObjectType object_type
        {
            get { return TreeObject.object_type; }
        }
        public int id
        {
            get { return TreeObject.id; }
        }
        public int parent_id
        {
            get { return TreeObject.parent_id; }
        }
        public string name
        {
            get { return TreeObject.name; }
        }
        public string shortname
        {
            get { return TreeObject.shortname; }
        }
        public bool enabled
        {
            get { return TreeObject.enabled; }
        }

        // Association Data
        public List<Tree_UD_Association> AuthItems
        {
            get
            {
                List<Tree_UD_Association> List = new List<Tree_UD_Association>();

                foreach (int uid in AuthUsers) { List.Add(new Tree_UD_Association(uid, UserDeptType.User, AssociationType.User, name)); }
                foreach (int did in AuthDepartments) { List.Add(new Tree_UD_Association(did, UserDeptType.Dept, AssociationType.Department, name)); }
                foreach (int eid in ExclUsers) { List.Add(new Tree_UD_Association(eid, UserDeptType.User, AssociationType.ExclUser, name)); }
                foreach (int ed in ExclDepartments) { List.Add(new Tree_UD_Association(ed, UserDeptType.Dept, AssociationType.ExclDepartment, name)); }

                return List;
            }
        }
        public EventList<int> AuthUsers { get; set; }
        public EventList<int> AuthDepartments { get; set; }
        public EventList<int> ExclDepartments { get; set; }
        public EventList<int> ExclUsers { get; set; }

        // Properties
        private bool ___RequiresSave;
        public bool RequiresSave { get { return _RequiresSave; } }
        private bool _RequiresSave
        {
            get { return ___RequiresSave; }
            // Ignored while loading, so filling the lists during construction does not mark the
            // node dirty.
            set
            {
                if (!IsLoading)
                {
                    ___RequiresSave = value;
                    OnPropertiesModified?.Invoke();
                }
            }
        }

        private bool __IsAssociationsChanged = false;
        public bool IsAssociationsChanged { get { return _IsAssociationsChanged; } }
        private bool _IsAssociationsChanged
        {
            get { return __IsAssociationsChanged; }
            // Only raises RequiresSave; clearing the association flag never clears a pending save.
            set
            {
                __IsAssociationsChanged = value;

                if (!_RequiresSave)
                {
                    _RequiresSave = value; // Cascade _RequiresSave raise if assoc change but not raised yet.
                }
            }
        }

        public AreaTreeObject(IAreaTreeObject treeobj)
        {
            IsLoading = true;

            TreeObject = treeobj;

            AuthUsers = new EventList<int>();
            AuthDepartments = new EventList<int>();
            ExclDepartments = new EventList<int>();
            ExclUsers = new EventList<int>();

            // Every add or remove on any of the four lists marks associations as changed.
            EventListHandler<int> FallbackHandler = (e) => { _IsAssociationsChanged = true; };

            AuthUsers.AddEvent += FallbackHandler;
            AuthUsers.RemoveEvent += FallbackHandler;

            // AuthUsers is subscribed twice, so its handler runs twice per change; the effect is
            // the same since it only sets a flag.
            AuthUsers.AddEvent += FallbackHandler;
            AuthUsers.RemoveEvent += FallbackHandler;

            AuthDepartments.AddEvent += FallbackHandler;
            AuthDepartments.RemoveEvent += FallbackHandler;

            ExclDepartments.AddEvent += FallbackHandler;
            ExclDepartments.RemoveEvent += FallbackHandler;

            ExclUsers.AddEvent += FallbackHandler;
            ExclUsers.RemoveEvent += FallbackHandler;

            IsLoading = false;
            // Runs after IsLoading is cleared so the flag is settled to false and
            // OnPropertiesModified fires once.
            _RequiresSave = false;
        }

        /// <summary>
        /// Links this node to its parent area by parent_id. Returns false when a parent is already
        /// set or parent_id is -1; only Area nodes can be parents.
        /// </summary>
        public bool Find_Parent(AreaTree ATree)
        {
            if (Parent != null)
            {
                //Set Properly
                return false;
            }

            if (parent_id == -1)
            {
                //No valid parent
                return false;
            }

            Parent = ATree.ListAllNodes.FirstOrDefault(n => n.object_type == AreaTreeObjectType.area && n.id == parent_id);

            return (Parent != null);
        }

        public void UpdateAssociations()
        {
            using (MySqlConnection SQLCN = ToolKit.mysql.NewCN(false)) { UpdateAssociations(SQLCN); }
        }
        /// <summary>
        /// Replaces all stored rows for this node: deletes them, then reinserts every list entry.
        /// Nothing is written when no change was flagged.
        /// </summary>
        public void UpdateAssociations(MySqlConnection cn)
        {
            if (_IsAssociationsChanged)
            {
                ToolKit.mysql.Execute(cn, "Delete FROM ts_areadev_associations WHERE ada_areadev_id = @id AND ada_areadev_type = @type;", new object[] { id, object_type });

                foreach (int a in AuthUsers) { ToolKit.mysql.Execute(cn, "Insert INTO ts_areadev_associations (ada_areadev_id, ada_areadev_type, ada_target_id, ada_target_type) VALUES (@1,@2,@3,@4);", new object[] { id, object_type, a, AssociationType.User }); }
                foreach (int a in AuthDepartments) { ToolKit.mysql.Execute(cn, "Insert INTO ts_areadev_associations (ada_areadev_id, ada_areadev_type, ada_target_id, ada_target_type) VALUES (@1,@2,@3,@4);", new object[] { id, object_type, a, AssociationType.Department }); }
                foreach (int a in ExclUsers) { ToolKit.mysql.Execute(cn, "Insert INTO ts_areadev_associations (ada_areadev_id, ada_areadev_type, ada_target_id, ada_target_type) VALUES (@1,@2,@3,@4);", new object[] { id, object_type, a, AssociationType.ExclUser }); }
                foreach (int a in ExclDepartments) { ToolKit.mysql.Execute(cn, "Insert INTO ts_areadev_associations (ada_areadev_id, ada_areadev_type, ada_target_id, ada_target_type) VALUES (@1,@2,@3,@4);", new object[] { id, object_type, a, AssociationType.ExclDepartment }); }
            }

            // Cleared even when nothing was written; RequiresSave is left as it is.
            _IsAssociationsChanged = false;
        }

        public void GetAssociations(int layer = 0)
        {
            using (MySqlConnection SQLCN = ToolKit.mysql.NewCN(false)) { GetAssociations(SQLCN, layer); }
        }
        /// <summary>
        /// Reloads all four lists from the database. Clearing them fires remove events and sets the
        /// changed flag, which the last line resets.
        /// </summary>
        public void GetAssociations(MySqlConnection cn, int layer = 0)
        {
            bool wasLoading = IsLoading;
            IsLoading = true;
            try
            {
                AuthUsers.Clear();
                AuthDepartments.Clear();
                ExclUsers.Clear();
                ExclDepartments.Clear();

                // Clears only a freshly built temporary list, so it has no effect on the node.
                AuthItems.Clear();

                var Data = ToolKit.mysql.FillDT(cn, "SELECT * FROM ts_areadev_associations WHERE ada_areadev_id = @id AND ada_areadev_type = @type;", new object[] { id, object_type });

                foreach (System.Data.DataRow r in Data.Rows)
                {
                    // Null target type or id becomes -1; rows with an unknown type are skipped, but a
                    // null id with a known type is still added as -1.
                    var AssocType = ToolKit.common.IsDBNullOrNothing(r["ada_target_type"]) ? -1 : r.Field<int>("ada_target_type");
                    var aID = ToolKit.common.IsDBNullOrNothing(r["ada_target_id"]) ? -1 : r.Field<int>("ada_target_id");

                    switch (AssocType)
                    {
                        case (int) AssociationType.User: AuthUsers.Add(aID); break;
                        case (int)AssociationType.Department: AuthDepartments.Add(aID); break;
                        case (int)AssociationType.ExclUser: ExclUsers.Add(aID); break;
                        case (int)AssociationType.ExclDepartment: ExclDepartments.Add(aID); break;
                        default: break;
                    }
                }

                _IsAssociationsChanged = false;
            }
            finally
            {
                IsLoading = wasLoading;
            }
        }
    }

    public class Tree_UD_Association
    {
        public int ud_id;
        public UserDeptType ud_type;
        public string ad_name;
        public AssociationType assoc;

        public Tree_UD_Association(int ud_id, UserDeptType ud_type, AssociationType assoc, string ad_name = "" )
        {
            this.ud_id = ud_id;
            this.ad_name = ad_name;
            this.ud_type = ud_type;
            this.assoc = assoc;
        }
    }

}
