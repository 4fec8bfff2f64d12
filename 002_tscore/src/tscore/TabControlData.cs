using System.Collections.Generic;

namespace tscore
{
    /// <summary>The tabs of objects the SmartExport editor offers, one per kind of data.</summary>
    public class TabControlDataContainer
    {
        public List<TabControlDataItem> TabControlDataList = new List<TabControlDataItem>();
    }

    /// <summary>A tab: its caption (LoopTypeToString of its kind) and its objects.</summary>
    public class TabControlDataItem
    {
        public string TabName;
        public List<TabItem> Itemlist = new List<TabItem>();
    }

    /// <summary>An object button of a tab: its caption and the object (an SE_Object of InternalObject_List).</summary>
    public class TabItem
    {
        public string Name;
        public SE_Object Value;

        public TabItem()
        {
        }

        public TabItem(string Name, SE_Object Value)
        {
            this.Name = Name;
            this.Value = Value;
        }
    }
}
