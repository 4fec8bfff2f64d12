using System.Collections.Generic;
using Newtonsoft.Json;

namespace tscore
{
    /// <summary>
    /// A container of a SmartExport schema that writes its items once for each user of the subject,
    /// each day of the period or each presence (DataType). A turn whose condition fails is left
    /// out; the turns are joined by the Separator rule and each ends on a new line by the NewLine
    /// rule (on for a new loop; none is added to a turn that already ends with one). As an operand of a condition it stands for the counter of
    /// the loop of its DataType (the turn, from 1).
    /// </summary>
    public class SE_Loop : ISERepeatable, ISERepeatableContainer
    {
        private string _Name;

        public LoopType DataType;
        public List<SE_Rule> Rules = new List<SE_Rule>();
        public SE_Arithmatic_Attach AttachSums { get; set; }
        public SE_Conditional_Attach AttachConditonal { get; set; }
        [JsonIgnore]
        public ISERepeatable Parent { get; set; }
        /// <summary>Where the editor puts the next item in SeoToLoop.</summary>
        [JsonIgnore]
        public int InsertPositon { get; set; }
        /// <summary>The items of the loop (of the true branch in a conditional flow).</summary>
        [JsonProperty("Items")]
        public List<ISERepeatable> Items = new List<ISERepeatable>();

        public SE_Loop()
        {
            Rules.Add(new SE_Rule(SE_Rule.RuleKind.NewLine, true) { Parent = this });
            Rules.Add(new SE_Rule(SE_Rule.RuleKind.Separator) { Parent = this });
        }

        public SE_Loop(LoopType DataType) : this()
        {
            this.DataType = DataType;
        }

        /// <summary>The name given, else "Ciclo" and the kind of data.</summary>
        public string Name
        {
            get { return _Name ?? ("Ciclo " + mdlComune.LoopTypeToString(DataType)); }
            set { _Name = value; }
        }

        [JsonIgnore]
        public virtual List<ISERepeatable> SeoToLoop
        {
            get { return Items; }
        }
    }
}
