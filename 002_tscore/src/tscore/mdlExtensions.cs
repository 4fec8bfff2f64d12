using System;
using System.Windows.Forms;
using OfficeOpenXml;
using OfficeOpenXml.Style;

namespace tscore
{
    [Microsoft.VisualBasic.CompilerServices.StandardModule]
    public static class mdlExtensions
    {
        /// <summary>Draws the given border on every side of each cell of the range.</summary>
        public static void ApplyBorders(this ExcelWorksheet ws, int FromRow, int FromCol, int ToRow, int ToCol, ExcelBorderStyle Style)
        {
            var border = ws.Cells[FromRow, FromCol, ToRow, ToCol].Style.Border;
            border.Top.Style = Style;
            border.Bottom.Style = Style;
            border.Left.Style = Style;
            border.Right.Style = Style;
        }

        /// <summary>The first node of the tree, at any depth, for which Match is true; null when none is.</summary>
        public static TreeNode SerachNodeByValue(this TreeView Tree, Func<TreeNode, bool> Match)
        {
            return SearchNodes(Tree.Nodes, Match);
        }

        private static TreeNode SearchNodes(TreeNodeCollection Nodes, Func<TreeNode, bool> Match)
        {
            foreach (TreeNode n in Nodes)
            {
                if (Match(n))
                    return n;
                var found = SearchNodes(n.Nodes, Match);
                if (found != null)
                    return found;
            }
            return null;
        }
    }
}
