using System.Collections.Generic;
using Newtonsoft.Json;

namespace tscore
{
    /// <summary>
    /// A branch of a SmartExport schema: when its condition (AttachConditonal) holds, or has none,
    /// the items of the true branch are written, else those of the false branch. AddTo picks the
    /// branch the editor works on (SeoToLoop).
    /// </summary>
    public class SE_Conditional_Flow : SE_Loop
    {
        [JsonIgnore]
        public bool AddTo = true;
        [JsonProperty("ItemsFalse")]
        public List<ISERepeatable> ItemsFalse = new List<ISERepeatable>();

        public SE_Conditional_Flow()
        {
            Rules.Clear();
            DataType = LoopType.Conditional;
            Name = "Condizione";
        }

        [JsonIgnore]
        public override List<ISERepeatable> SeoToLoop
        {
            get { return AddTo ? Items : ItemsFalse; }
        }
    }
}
