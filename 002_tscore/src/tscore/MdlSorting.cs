using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.Windows.Forms;

namespace tscore
{
    [Microsoft.VisualBasic.CompilerServices.StandardModule]
    public static class MdlSorting
    {
        /// <summary>
        /// Orders ListView rows by one column: as dates for the columns listed in DateTimeColumns,
        /// as numbers when both cells are numbers, otherwise as text without regard to case.
        /// </summary>
        public class ListViewColumnSorter : IComparer
        {
            public int ColumnToSort;
            public SortOrder OrderOfSort = SortOrder.None;
            public List<int> DateTimeColumns = new List<int>();

            public int SortColumn
            {
                get { return ColumnToSort; }
                set { ColumnToSort = value; }
            }

            public SortOrder Order
            {
                get { return OrderOfSort; }
                set { OrderOfSort = value; }
            }

            public int Compare(object x, object y)
            {
                if (OrderOfSort == SortOrder.None)
                    return 0;
                int result = CompareItems((ListViewItem)x, (ListViewItem)y);
                return OrderOfSort == SortOrder.Descending ? -result : result;
            }

            protected virtual int CompareItems(ListViewItem x, ListViewItem y)
            {
                return CompareCells(CellText(x, ColumnToSort), CellText(y, ColumnToSort), DateTimeColumns.Contains(ColumnToSort));
            }

            protected static string CellText(ListViewItem item, int column)
            {
                return column >= 0 && column < item.SubItems.Count ? item.SubItems[column].Text.Trim() : "";
            }

            protected static int CompareCells(string a, string b, bool asDate)
            {
                DateTime da, db;
                if (asDate && ParseDate(a, out da) && ParseDate(b, out db))
                    return DateTime.Compare(da, db);
                decimal na, nb;
                if (decimal.TryParse(a, NumberStyles.Number, CultureInfo.CurrentCulture, out na) && decimal.TryParse(b, NumberStyles.Number, CultureInfo.CurrentCulture, out nb))
                    return decimal.Compare(na, nb);
                return string.Compare(a, b, StringComparison.CurrentCultureIgnoreCase);
            }

            /// <summary>Reads dd/MM/yyyy (with an optional time), or any date the current culture reads.</summary>
            protected static bool ParseDate(string s, out DateTime d)
            {
                string[] formats = { "dd/MM/yyyy", "dd/MM/yyyy HH:mm", "dd/MM/yyyy HH:mm:ss", "dd/MM/yy", "HH:mm", "HH:mm:ss" };
                return DateTime.TryParseExact(s, formats, CultureInfo.InvariantCulture, DateTimeStyles.None, out d)
                    || DateTime.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, out d);
            }
        }

        /// <summary>
        /// The clockings list: day (3), date (4) and time (5) all order by date and then time; the
        /// other columns as the base sorter does.
        /// </summary>
        public class LPresenzeSorter : ListViewColumnSorter
        {
            protected override int CompareItems(ListViewItem x, ListViewItem y)
            {
                if (ColumnToSort >= 3 && ColumnToSort <= 5)
                {
                    int r = CompareCells(CellText(x, 4), CellText(y, 4), true);
                    return r != 0 ? r : CompareCells(CellText(x, 5), CellText(y, 5), true);
                }
                return base.CompareItems(x, y);
            }
        }

        /// <summary>
        /// The absences list: the period column (2, "dd/MM/yyyy" or "dd/MM/yyyy - dd/MM/yyyy")
        /// orders by its first day.
        /// </summary>
        public class LAssenzeSpecialSorter : ListViewColumnSorter
        {
            protected override int CompareItems(ListViewItem x, ListViewItem y)
            {
                if (ColumnToSort == 2)
                    return CompareCells(FirstDay(CellText(x, 2)), FirstDay(CellText(y, 2)), true);
                return base.CompareItems(x, y);
            }

            private static string FirstDay(string period)
            {
                int dash = period.IndexOf(" - ", StringComparison.Ordinal);
                return dash > 0 ? period.Substring(0, dash) : period;
            }
        }

        /// <summary>The users list of frmUsersList (numbers, names, department ...).</summary>
        public class listUtentiDBSorter : ListViewColumnSorter
        {
        }
    }
}
