using System.Collections.Generic;

namespace tscore
{
    /// <summary>
    /// The condition of an item: comparisons joined by the NextOperation of each ("&amp;" and, "|"
    /// or), taken from left to right. An item whose condition fails is not written.
    /// </summary>
    public class SE_Conditional_Attach
    {
        public List<Operation> Operations = new List<Operation>();
    }
}
