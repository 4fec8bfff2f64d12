using System.Windows.Forms;

namespace tscore
{
    /// <summary>A row of the yearly plan list.</summary>
    public class TS_listViewItem : ListViewItem
    {
        public TS_listViewItem(string text) : base(text) { }
    }
}
