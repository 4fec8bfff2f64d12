using System.Collections.Generic;

namespace tscore
{
    /// <summary>
    /// An item of a SmartExport schema (object, group, loop, conditional flow): it has a name, may
    /// carry arithmetic operations and a condition, and knows the item that holds it (null at the
    /// top of the schema).
    /// </summary>
    public interface ISERepeatable
    {
        string Name { get; set; }
        SE_Arithmatic_Attach AttachSums { get; set; }
        SE_Conditional_Attach AttachConditonal { get; set; }
        ISERepeatable Parent { get; set; }
    }

    /// <summary>An item that holds other items (loops and conditional flows): new items go at InsertPositon of SeoToLoop.</summary>
    public interface ISERepeatableContainer
    {
        int InsertPositon { get; set; }
        List<ISERepeatable> SeoToLoop { get; }
    }
}
