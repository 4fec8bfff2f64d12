using System.Windows.Forms;

namespace tscore
{
    /// <summary>A row of the clockings list, with the clocking's position when it has one.</summary>
    public class ListView_Record : ListViewItem
    {
        public ts_geoloc geoloc;
    }
}
