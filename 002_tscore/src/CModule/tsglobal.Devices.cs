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

        /// <summary>The full paths of the tree's expanded nodes.</summary>
        public static List<string> SaveTreeState(TreeView tree)
        {
            var expanded = new List<string>();
            foreach (TreeNode n in AllNodes(tree.Nodes))
            {
                if (n.IsExpanded)
                    expanded.Add(n.FullPath);
            }
            return expanded;
        }

        /// <summary>Expands the nodes whose full path SaveTreeState kept, collapses the others.</summary>
        public static void RestoreTreeState(TreeView tree, List<string> expanded)
        {
            var set = new HashSet<string>(expanded ?? new List<string>());
            foreach (TreeNode n in AllNodes(tree.Nodes))
            {
                if (set.Contains(n.FullPath))
                    n.Expand();
                else if (n.IsExpanded)
                    n.Collapse(true);
            }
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
