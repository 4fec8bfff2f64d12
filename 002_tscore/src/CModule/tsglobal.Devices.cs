using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Text;
using System.Windows.Forms;

namespace CModule
{
    /// <summary>The tsglobal helpers of the devices pages.</summary>
    public static partial class tsglobal
    {
        /// <summary>The text without control characters (the NULs a terminal may leave), trimmed.</summary>
        public static string Pulisci(string text)
        {
            if (text == null)
                return "";
            var sb = new StringBuilder(text.Length);
            foreach (char c in text)
            {
                if (!char.IsControl(c))
                    sb.Append(c);
            }
            return sb.ToString().Trim();
        }

        /// <summary>
        /// The list's items as a table, a column for each column of the list (and for any further
        /// sub-item), the item's text in the first; only_selected keeps the selected items only.
        /// </summary>
        public static DataTable LWtoDT(ListView list, bool only_selected)
        {
            var dt = new DataTable();
            IEnumerable<ListViewItem> items = (only_selected ? list.SelectedItems.Cast<ListViewItem>() : list.Items.Cast<ListViewItem>()).ToList();
            int columns = items.Select(i => i.SubItems.Count).DefaultIfEmpty(0).Max();
            columns = System.Math.Max(columns, list.Columns.Count);
            for (int c = 0; c < columns; c++)
            {
                string name = c < list.Columns.Count && !string.IsNullOrEmpty(list.Columns[c].Text) ? list.Columns[c].Text : "Column" + c;
                while (dt.Columns.Contains(name))
                    name += "_";
                dt.Columns.Add(name, typeof(string));
            }
            foreach (ListViewItem item in items)
            {
                DataRow dr = dt.NewRow();
                for (int c = 0; c < item.SubItems.Count; c++)
                    dr[c] = item.SubItems[c].Text;
                dt.Rows.Add(dr);
            }
            return dt;
        }

        /// <summary>Each node's full path with whether it is expanded.</summary>
        public static Dictionary<string, bool> SaveTreeState(TreeView tree)
        {
            var state = new Dictionary<string, bool>();
            foreach (TreeNode n in AllNodes(tree.Nodes))
                state[n.FullPath] = n.IsExpanded;
            return state;
        }

        /// <summary>Expands the nodes that SaveTreeState found expanded, collapses the others.</summary>
        public static void RestoreTreeState(TreeView tree, Dictionary<string, bool> state)
        {
            foreach (TreeNode n in AllNodes(tree.Nodes))
            {
                bool expanded;
                if (state != null && state.TryGetValue(n.FullPath, out expanded) && expanded)
                    n.Expand();
                else if (n.IsExpanded)
                    n.Collapse(true);
            }
        }

        /// <summary>The image of a base64 text (as ts_settings keeps the QR-Card logo); null when empty.</summary>
        public static System.Drawing.Image Base64ToImage(string base64)
        {
            if (string.IsNullOrEmpty(base64))
                return null;
            using (var ms = new System.IO.MemoryStream(System.Convert.FromBase64String(base64)))
                return new System.Drawing.Bitmap(System.Drawing.Image.FromStream(ms));
        }

        private static IEnumerable<TreeNode> AllNodes(TreeNodeCollection nodes)
        {
            foreach (TreeNode n in nodes)
            {
                yield return n;
                foreach (TreeNode c in AllNodes(n.Nodes))
                    yield return c;
            }
        }
    }
}
