using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Net;
using System.Reflection;
using System.Threading.Tasks;
using System.Windows.Forms;
using MySql.Data.MySqlClient;

namespace ToolKit
{
    public static class extensions
    {
        public static int ToInt(this decimal d)
        {
            return (int)d;
        }

        public static int ToInt(this string s)
        {
            int i;
            return int.TryParse(s, NumberStyles.Integer, CultureInfo.InvariantCulture, out i) ? i : 0;
        }

        public static bool IsNumeric(this string s)
        {
            double d;
            return !string.IsNullOrEmpty(s) && double.TryParse(s, NumberStyles.Any, CultureInfo.InvariantCulture, out d);
        }

        public static void SetProxy(this HttpWebRequest request, WebProxy proxy)
        {
            if (proxy != null)
                request.Proxy = proxy;
        }

        /// <summary>A reader that is there, open, and has rows.</summary>
        public static bool IsValid(this MySqlDataReader reader)
        {
            return reader != null && !reader.IsClosed && reader.HasRows;
        }

        /// <summary>
        /// Any value as an int: null and DBNull give 0, text goes through ToInt(string), fractions
        /// are cut (like ToInt(decimal)), enums and bools give their number.
        /// </summary>
        public static int ToInt(this object o)
        {
            if (o == null || o is DBNull)
                return 0;
            if (o is string)
                return ((string)o).ToInt();
            if (o is double || o is float || o is decimal)
                return ((double)Convert.ToDouble(o)).ToInt();
            return Convert.ToInt32(o, CultureInfo.InvariantCulture);
        }

        public static int ToInt(this double d)
        {
            return (int)d;
        }

        /// <summary>null and DBNull give false; numbers are true when not 0; text "1"/"true".</summary>
        public static bool ToBool(this object o)
        {
            if (o == null || o is DBNull)
                return false;
            if (o is bool)
                return (bool)o;
            string s = o as string;
            if (s != null)
                return s.Trim() == "1" || s.Trim().Equals("true", StringComparison.OrdinalIgnoreCase);
            return Convert.ToDecimal(o, CultureInfo.InvariantCulture) != 0;
        }

        /// <summary>The text in pieces of chunkLen characters; the last one may be shorter.</summary>
        public static IEnumerable<string> explode(this string s, int chunkLen)
        {
            for (int i = 0; i < s.Length; i += chunkLen)
                yield return s.Substring(i, Math.Min(chunkLen, s.Length - i));
        }

        public static List<string> SplitInSegmentsOf(this string s, int segmentLen)
        {
            return s.explode(segmentLen).ToList();
        }

        /// <summary>An IPv4 address written as four numbers 0-255 joined by dots.</summary>
        public static bool IsValidIP(this string s)
        {
            string[] parts = (s ?? "").Split('.');
            return parts.Length == 4 && parts.All(p => p.Length > 0 && p.Length <= 3 && p.All(char.IsDigit) && int.Parse(p) <= 255);
        }

        public static int Total(this int[] values)
        {
            return values.Sum();
        }

        public static void ForEach<T>(this T[] items, Action<T> action)
        {
            Array.ForEach(items, action);
        }

        /// <summary>Adds the key with the value only when the key is not there yet.</summary>
        public static void IfExistsAdd<TKey, TValue>(this IDictionary<TKey, TValue> dict, TKey key, TValue value)
        {
            if (!dict.ContainsKey(key))
                dict.Add(key, value);
        }

        /// <summary>A task that has been started and has not ended; no task is not busy.</summary>
        public static bool IsBusy(this Task task)
        {
            return task != null && !task.IsCompleted;
        }

        public static string FormatTS(this TimeSpan ts)
        {
            return string.Format("{0}{1:00}:{2:00}", ts < TimeSpan.Zero ? "-" : "", Math.Abs((int)ts.TotalHours), Math.Abs(ts.Minutes));
        }

        /// <summary>From start to end, both included.</summary>
        public static bool Between(this DateTime d, DateTime start, DateTime end)
        {
            return d >= start && d <= end;
        }

        #region Controls

        public static void DoubleBuffering(this Control c, bool enable)
        {
            typeof(Control).GetProperty("DoubleBuffered", BindingFlags.Instance | BindingFlags.NonPublic).SetValue(c, enable, null);
        }

        /// <summary>Holds the control's layout and painting until ResumeDrawing.</summary>
        public static void SuspendDrawing(this Control c)
        {
            c.SuspendLayout();
        }

        public static void ResumeDrawing(this Control c)
        {
            c.ResumeLayout(true);
            c.Refresh();
        }

        /// <summary>Widens the drop-down list to its longest item (plus the scroll bar when one shows).</summary>
        public static void AutoResizeComboBoxDropDown(this ComboBox cb)
        {
            int width = cb.Width;
            foreach (object item in cb.Items)
                width = Math.Max(width, TextRenderer.MeasureText(cb.GetItemText(item), cb.Font).Width);
            if (cb.Items.Count > cb.MaxDropDownItems)
                width += SystemInformation.VerticalScrollBarWidth;
            cb.DropDownWidth = width;
        }

        public static void AutoSizeDropDown(this ComboBox cb)
        {
            cb.AutoResizeComboBoxDropDown();
        }

        /// <summary>The control's own Visible setting, true even while a parent is hidden.</summary>
        public static bool WouldBeVisible(this Control c)
        {
            FieldInfo mono = typeof(Control).GetField("is_visible", BindingFlags.Instance | BindingFlags.NonPublic);
            if (mono != null)
                return (bool)mono.GetValue(c);
            MethodInfo getState = typeof(Control).GetMethod("GetState", BindingFlags.Instance | BindingFlags.NonPublic);
            return (bool)getState.Invoke(c, new object[] { 0x2 });
        }

        /// <summary>
        /// Where the control is scrolled to: a tree view gives the row of its top node, a list view
        /// its top item, a scrollable control its scroll offset. SetControlScrollPos goes back there.
        /// </summary>
        public static Point GetControlScrollPos(this Control c)
        {
            if (c is TreeView)
            {
                var tv = (TreeView)c;
                return new Point(0, tv.TopNode == null ? 0 : VisibleNodes(tv.Nodes).TakeWhile(n => n != tv.TopNode).Count());
            }
            if (c is ListView && HasTopItem((ListView)c))
            {
                var lv = (ListView)c;
                return new Point(0, lv.TopItem == null ? 0 : lv.TopItem.Index);
            }
            if (c is ScrollableControl)
            {
                Point p = ((ScrollableControl)c).AutoScrollPosition;
                return new Point(-p.X, -p.Y);
            }
            return Point.Empty;
        }

        public static void SetControlScrollPos(this Control c, Point pos)
        {
            if (c is TreeView)
            {
                TreeNode top = VisibleNodes(((TreeView)c).Nodes).Skip(pos.Y).FirstOrDefault();
                if (top != null)
                    ((TreeView)c).TopNode = top;
            }
            else if (c is ListView)
            {
                var lv = (ListView)c;
                if (HasTopItem(lv) && pos.Y < lv.Items.Count)
                    lv.TopItem = lv.Items[pos.Y];
            }
            else if (c is ScrollableControl)
                ((ScrollableControl)c).AutoScrollPosition = pos;
        }

        // Only the Details and List views have a top item.
        private static bool HasTopItem(ListView lv)
        {
            return lv.View == View.Details || lv.View == View.List;
        }

        private static IEnumerable<TreeNode> VisibleNodes(TreeNodeCollection nodes)
        {
            foreach (TreeNode n in nodes)
            {
                yield return n;
                if (n.IsExpanded)
                    foreach (TreeNode child in VisibleNodes(n.Nodes))
                        yield return child;
            }
        }

        /// <summary>
        /// Binds propertyName of the control to dataMember of dataSource (after dropping an earlier
        /// binding of that property when clearBefore), nullValue standing for a null. A binding that
        /// fails is dropped and written to the console instead of throwing.
        /// </summary>
        public static void SafeBind(this Control c, string propertyName, object dataSource, string dataMember, bool formattingEnabled, DataSourceUpdateMode updateMode, bool clearBefore, object nullValue)
        {
            if (clearBefore && c.DataBindings[propertyName] != null)
                c.DataBindings.Remove(c.DataBindings[propertyName]);
            var b = new Binding(propertyName, dataSource, dataMember, formattingEnabled, updateMode, nullValue);
            try
            {
                c.DataBindings.Add(b);
            }
            catch (Exception ex)
            {
                c.DataBindings.Remove(b);
                Console.WriteLine("EX SafeBind " + c.Name + "." + propertyName + ": " + ex.Message);
            }
        }

        #endregion

        #region ListView sorting

        /// <summary>Sorts the list by column in order from now on; clicking a column goes through SortByColumn.</summary>
        public static void InitSort(this ListView lv, int column, SortOrder order)
        {
            lv.InitSortWithDates(column, order, new int[0]);
        }

        /// <summary>As InitSort; the columns in dateColumns hold dates and sort as dates.</summary>
        public static void InitSortWithDates(this ListView lv, int column, SortOrder order, int[] dateColumns)
        {
            lv.ListViewItemSorter = new ColumnSorter { Column = column, Order = order, DateColumns = dateColumns };
            lv.Sort();
        }

        /// <summary>
        /// A click on the sorted column turns its order round; another column sorts ascending;
        /// no column sorts again as it is.
        /// </summary>
        public static void SortByColumn(this ListView lv, int? column)
        {
            var sorter = lv.ListViewItemSorter as ColumnSorter;
            if (sorter == null)
                lv.ListViewItemSorter = sorter = new ColumnSorter { Column = column ?? 0, Order = SortOrder.Ascending, DateColumns = new int[0] };
            else if (column == sorter.Column)
                sorter.Order = sorter.Order == SortOrder.Ascending ? SortOrder.Descending : SortOrder.Ascending;
            else if (column != null)
            {
                sorter.Column = column.Value;
                sorter.Order = SortOrder.Ascending;
            }
            lv.Sort();
        }

        private class ColumnSorter : IComparer
        {
            public int Column;
            public SortOrder Order;
            public int[] DateColumns;

            public int Compare(object x, object y)
            {
                if (Order == SortOrder.None)
                    return 0;
                string a = Text((ListViewItem)x), b = Text((ListViewItem)y);
                int res;
                DateTime da, db;
                double na, nb;
                if (DateColumns.Contains(Column) && DateTime.TryParse(a, out da) && DateTime.TryParse(b, out db))
                    res = da.CompareTo(db);
                else if (double.TryParse(a, out na) && double.TryParse(b, out nb))
                    res = na.CompareTo(nb);
                else
                    res = string.Compare(a, b, StringComparison.CurrentCultureIgnoreCase);
                return Order == SortOrder.Descending ? -res : res;
            }

            private string Text(ListViewItem item)
            {
                return Column < item.SubItems.Count ? item.SubItems[Column].Text : "";
            }
        }

        #endregion
    }
}
