/*
 * Builds an in-memory tree of areas and devices from the ts_areas table and a device list, and
 * keeps a map from tree objects to WinForms TreeNode items. The FillTree overloads open a
 * connection or fetch the devices when they are not given, and all of them end in the overload
 * that takes a connection and a device list. That overload turns the rows and devices into flat
 * AreaTreeObject items, makes the main area the single root, and lets SortNodes link children to
 * parents by matching parent_id to id. Devices and Areas walk the finished tree, so they only see
 * objects reachable from the root.
 */
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using CModule;
using CModule.Devices;
using ToolKit;
using MySql.Data.MySqlClient;

namespace tscore
{
    public class AreaTree : DataTree<AreaTreeObject>
    {
        /// <summary>
        /// Maps each tree object to the TreeNode shown for it; entries come only from AddIndex and
        /// are looked up with GetNode.
        /// </summary>
        Dictionary<AreaTreeObject, TreeNode> _Nodes_Index;

        public AreaTree()
        {
            _Nodes_Index = new Dictionary<AreaTreeObject, TreeNode>();
        }
        public AreaTree(MySqlConnection cn, ref List<IA_Device> Devices) : this()
        {
            FillTree(cn, ref Devices);
        }

        public override void FillTree()
        {
            using (var cn = ToolKit.mysql.NewCN())
                FillTree(cn);
        }
        public void FillTree(ref List<IA_Device> Devices)
        {
            using (var cn = ToolKit.mysql.NewCN())
                FillTree(cn, ref Devices);
        }

        public void FillTree(MySqlConnection cn)
        {
            var devices = CModule.tsglobal.GetDevices(cn);
            FillTree(cn, ref devices);
        }

        public void FillTree(MySqlConnection cn, ref List<IA_Device> Devices)
        {
            // Clears the index before rebuilding, so old TreeNode links are not kept. TopNodes is
            // cleared too, so calling this again replaces the root.
            ClearIndex();
            this.TopNodes.Clear();

            var areas = new List<TS_Area>();

            foreach (System.Data.DataRow dr in ToolKit.mysql.FillDT(cn, "SELECT * FROM ts_areas").Rows)
            {
                areas.Add(new TS_Area(dr));
            }

            var objTree = CreateTreeObjects(ref areas, ref Devices);

            // objTree[0] is the main area that CreateTreeObjects adds first, so it becomes the
            // only top node.
            this.TopNodes.Add(objTree[0]);

            // Starting at the root, SortNodes attaches each object whose chain of parent ids
            // reaches the root; objects whose parent id matches no area in that chain stay out of
            // the tree.
            this.SortNodes(TopNodes[0], ref objTree);
        }

        List<AreaTreeObject> CreateTreeObjects(ref List<TS_Area> Areas, ref List<IA_Device> Devices)
        {
            var returns = new List<AreaTreeObject>();

            // The main area goes first so that FillTree can take index 0 as the root.
            returns.Add(new AreaTreeObject(TS_Area.create_main_area()));

            foreach (var item in (Areas))
            {
                returns.Add(new AreaTreeObject(item));
            }
            // Through ref this empties the caller's list and sets the caller's variable to null,
            // so the caller must not use its area list afterward.
            Areas.Clear();
            Areas = null;

            foreach (IA_Device dev in Devices)
            {
                // Each device must also implement IAreaTreeObject, or this cast throws
                // InvalidCastException.
                returns.Add(new AreaTreeObject((IAreaTreeObject)dev));
            }

            return returns;
        }

        public void SortNodes(AreaTreeObject Node, ref List<AreaTreeObject> TreeObjects)
        {
            var LambdaNode = Node;

            // Child areas come first and child devices after them, each group sorted by name; for
            // example areas B and A and device C under one parent give A, B, C.
            List<AreaTreeObject> addonOrdered = TreeObjects.Where(p => p.object_type == AreaTreeObjectType.area && p.parent_id == LambdaNode.id).OrderBy(p => p.name).ToList();
            addonOrdered.AddRange(TreeObjects.Where(p => p.object_type == AreaTreeObjectType.device && p.parent_id == LambdaNode.id).OrderBy(p => p.name).ToList());

            Node.SubNodes = addonOrdered;

            // Only areas get Parent set and are recursed into, so devices stay leaves.
            foreach (var n in Node.SubNodes.Where(n => n.object_type == AreaTreeObjectType.area))
            {
                n.Parent = Node;
                SortNodes(n, ref TreeObjects);
            }
        }

        /// <summary>
        /// Adds or overwrites, so indexing the same object twice keeps only the latest TreeNode.
        /// </summary>
        public void AddIndex(AreaTreeObject Obj, TreeNode Node)
        {
            if (HasNode(Obj))
            {
                _Nodes_Index[Obj] = Node;
                return;
            }
            _Nodes_Index.Add(Obj, Node);
        }
        /// <summary>
        /// Returns null rather than throwing when the object was never indexed.
        /// </summary>
        public TreeNode GetNode(AreaTreeObject Obj)
        {
            if (HasNode(Obj))
                return _Nodes_Index[Obj];

            return null;
        }
        public bool HasNode(AreaTreeObject Obj)
        {
            return _Nodes_Index.ContainsKey(Obj);
        }
        public void ClearIndex()
        {
            _Nodes_Index.Clear();
        }

        /// <summary>
        /// Walks the whole tree on each read and returns a new list, so later changes to the tree
        /// are not reflected in a list already taken.
        /// </summary>
        public List<IAreaTreeObject> Devices
        {
            get 
            {
                List<IAreaTreeObject> returns = new List<IAreaTreeObject>();

                foreach (var item in this.ListAllNodes)
                    if (item.object_type == AreaTreeObjectType.device)
                        returns.Add((IAreaTreeObject)item);
                
                return returns;
            }
        }
        public List<IAreaTreeObject> Areas
        {
            get
            {
                List<IAreaTreeObject> returns = new List<IAreaTreeObject>();

                foreach (var item in this.ListAllNodes)
                    if (item.object_type == AreaTreeObjectType.area)
                        returns.Add((IAreaTreeObject)item);

                return returns;
            }
        }

    }
}
